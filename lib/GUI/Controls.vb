Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GUI

    ''' <summary>
    ''' A control whose back colour the form's colour scheme may override (see cmpForm.ApplyBackColor).
    ''' </summary>
    Friend Interface IBackColorOverride
        ReadOnly Property SkipBackColor() As Boolean
    End Interface

    ''' <summary>
    ''' The designer files hand every control of a form the form's component container, so that the
    ''' form disposes it; each control of this library therefore also has a constructor taking it.
    ''' </summary>
    Public Class cmpLabel
        Inherits Label
        Implements IBackColorOverride

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>True keeps the label's own back colour when the form takes the scheme's colour.</summary>
        Public Property SkipBackColorOverride As Boolean
        ''' <summary>True keeps the label's own font.</summary>
        Public Property SkipFontOverride As Boolean
        ''' <summary>True keeps the label's own fore colour.</summary>
        Public Property SkipForeColorOverride As Boolean

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipBackColorOverride
            End Get
        End Property
    End Class

    Public Class cmpPanel
        Inherits Panel
        Implements IBackColorOverride

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SkipBackColorOverride As Boolean
        Public Property SkipFontOverride As Boolean
        Public Property SkipForeColorOverride As Boolean
        ''' <summary>True keeps every colour and the font of the panel as the designer set them.</summary>
        Public Property SkipOverride As Boolean

        ''' <summary>Set by some designer files; a panel draws no face of its own, so it changes nothing.</summary>
        Public Property FlatStyle As FlatStyle = FlatStyle.Standard

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipBackColorOverride OrElse SkipOverride
            End Get
        End Property
    End Class

    Public Class cmpGroupBox
        Inherits GroupBox
        Implements IBackColorOverride

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SkipBackColorOverride As Boolean
        Public Property SkipFontOverride As Boolean
        Public Property SkipForeColorOverride As Boolean

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipBackColorOverride
            End Get
        End Property
    End Class

    Public Class cmpCheckbox
        Inherits CheckBox
        Implements IBackColorOverride

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SkipBackColorOverride As Boolean
        Public Property SkipFontOverride As Boolean
        Public Property SkipForeColorOverride As Boolean

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipBackColorOverride
            End Get
        End Property
    End Class

    Public Class cmpRadioButton
        Inherits RadioButton
        Implements IBackColorOverride

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SkipBackColorOverride As Boolean
        Public Property SkipFontOverride As Boolean
        Public Property SkipForeColorOverride As Boolean

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipBackColorOverride
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An input box: it keeps its own (usually white) back colour under the form's colour scheme.
    ''' </summary>
    Public Class cmpTextbox
        Inherits TextBox

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SkipBackColorOverride As Boolean
        Public Property SkipFontOverride As Boolean
        Public Property SkipForeColorOverride As Boolean
    End Class

    Public Class cmpButton
        Inherits Button

        ''' <summary>
        ''' Set once by the main window from the user's setting: True paints every button of a form
        ''' with the colour scheme's back colour.
        ''' </summary>
        Public Shared ShowBackCustomizedColor As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ChangeBackGroundImageAtRunTime As Boolean
        Public Property OverrideForeColor As Boolean
    End Class

    ''' <summary>
    ''' A combo box that can be made read-only: the list then neither opens nor takes typed keys, so
    ''' the shown value stays as the program set it.
    ''' </summary>
    Public Class cmpCombobox
        Inherits ComboBox

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property IS_ReadOnly As Boolean
        Public Property SkipOverride As Boolean

        ''' <summary>True moves the input focus to the box.</summary>
        Public WriteOnly Property SetFocus As Boolean
            Set(ByVal value As Boolean)
                If value Then Focus()
            End Set
        End Property

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If IS_ReadOnly AndAlso e.KeyCode <> Keys.Tab Then
                e.Handled = True
                e.SuppressKeyPress = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If IS_ReadOnly Then
                e.Handled = True
                Return
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
            If IS_ReadOnly Then
                DroppedDown = False
                Return
            End If
            MyBase.OnDropDown(e)
        End Sub
    End Class

    ''' <summary>
    ''' A box that completes what is typed from a list of choices (symbols, names, codes). Choices
    ''' fills the list; ChoiceswithBlank fills it with an empty first entry, so that no choice can
    ''' also be picked.
    ''' </summary>
    Public Class AutoCompleteTextBox
        Inherits cmpCombobox

        Private marrChoices As String() = New String() {}

        Public Sub New()
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
            AutoCompleteSource = AutoCompleteSource.ListItems
        End Sub

        Public Property Choices() As String()
            Get
                Return marrChoices
            End Get
            Set(ByVal value As String())
                SetChoices(value, False)
            End Set
        End Property

        Public Property ChoiceswithBlank() As String()
            Get
                Return marrChoices
            End Get
            Set(ByVal value As String())
                SetChoices(value, True)
            End Set
        End Property

        Private Sub SetChoices(ByVal parrChoices As String(), ByVal pblnWithBlank As Boolean)
            Dim lstrText As String = Text
            marrChoices = If(parrChoices, New String() {})
            BeginUpdate()
            Items.Clear()
            If pblnWithBlank Then Items.Add(String.Empty)
            For Each lstrChoice As String In marrChoices
                If lstrChoice IsNot Nothing Then Items.Add(lstrChoice)
            Next
            EndUpdate()
            If Text <> lstrText Then Text = lstrText
        End Sub
    End Class

    ''' <summary>
    ''' A message log: AddLineToRichTextBox appends text at the end and keeps it in view; with a
    ''' MaxLineCount above 0 the oldest lines are dropped beyond that many.
    ''' </summary>
    Public Class MyRichTextBox
        Inherits RichTextBox

        Public Property MaxLineCount As Integer

        Public Sub AddLineToRichTextBox(ByVal pstrLine As String)
            AppendText(pstrLine)
            If MaxLineCount > 0 AndAlso Lines.Length > MaxLineCount Then
                Dim lintExtra As Integer = Lines.Length - MaxLineCount
                [Select](0, GetFirstCharIndexFromLine(lintExtra))
                SelectedText = String.Empty
            End If
            SelectionStart = TextLength
            ScrollToCaret()
        End Sub
    End Class

    Public Class cmpUserControl
        Inherits UserControl
        Implements IBackColorOverride

        ''' <summary>True keeps the control's own colours under the form's colour scheme.</summary>
        Public Property SkipOverride As Boolean

        Private ReadOnly Property SkipBackColor() As Boolean Implements IBackColorOverride.SkipBackColor
            Get
                Return SkipOverride
            End Get
        End Property
    End Class

End Namespace
