Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace GUI

    ''' <summary>
    ''' The base of the program's forms. Every form gets a status strip at its bottom (sbarStatusStrip,
    ''' holding sbarTotal for the form's totals line), keeps its caption in MyText, takes its saved
    ''' place from FormDetails in SetFormDetails and puts it back there when it is hidden or closed
    ''' (AllowWinStateSave), looks up its key-map column names with GetValue, and carries the flags
    ''' the main window reads to place it (IS_OpenInTab, IS_MWLinked, IS_DockObjReq, SetMultiFrmOnwer).
    ''' </summary>
    Public Class cmpForm
        Inherits Form

        ''' <summary>
        ''' The key map: form name to its key-to-action table, and upper-cased form name to its
        ''' table of upper-cased column name to column map, as the key map controller builds them.
        ''' Cleared at logout.
        ''' </summary>
        Public Shared FormsHash As Hashtable
        Public Shared FormColumnHash As Hashtable

        ''' <summary>The program's main window.</summary>
        Public Shared ApplicationRoot As Form

        ''' <summary>
        ''' The user's setting: True gives each form, and each of its labels, panels, boxes and user
        ''' controls that does not skip it, the colour scheme's back colour (see LoadBackColor).
        ''' </summary>
        Public Shared ShowFormBackColor As Boolean

        Private Shared mobjSchemeBackColor As Color = Color.Empty

        Protected components As IContainer

        Public WithEvents sbarStatusStrip As StatusStrip
        Public sbarTotal As ToolStripStatusLabel

        ''' <summary>
        ''' The docking manager of the form's filter panel. It stays Nothing: the docking library is
        ''' not part of the build, and the program's docking helpers skip a form without one.
        ''' </summary>
        Public dockmanger As Object

        Private mstrMyText As String

        Public Sub New()
            sbarTotal = New ToolStripStatusLabel()
            sbarStatusStrip = New StatusStrip()
            sbarStatusStrip.Name = "sbarStatusStrip"
            sbarStatusStrip.Dock = DockStyle.Bottom
            sbarStatusStrip.Items.Add(sbarTotal)
            Controls.Add(sbarStatusStrip)
            IS_OpenInTab = Constants.gblnOpenInTab
        End Sub

        ''' <summary>The form's own caption; setting it shows it as the window's title.</summary>
        Public Property MyText() As String
            Get
                Return mstrMyText
            End Get
            Set(ByVal value As String)
                mstrMyText = value
                Text = value
            End Set
        End Property

        ''' <summary>True when the form is shown as a tab of the main window. Starts as the user's setting.</summary>
        Public Property IS_OpenInTab As Boolean
        ''' <summary>The main window's tab page that shows the form, when it is opened in a tab.</summary>
        Public Property tabPag As TabPage
        ''' <summary>True when the form is opened linked to a market watch (owned, not an MDI child).</summary>
        Public Property IS_MWLinked As Boolean
        ''' <summary>True when the form docks its filter panel through dockmanger.</summary>
        Public Property IS_DockObjReq As Boolean
        ''' <summary>True when the form is one of the search screens.</summary>
        Public Property is_SearchForm As Boolean
        ''' <summary>True lets the form save its place when FormDetails.SaveWindowsLocationAndSize is on.</summary>
        Public Property AllowWinStateSave As Boolean
        ''' <summary>The window that hosts this form among several; Nothing when it stands alone.</summary>
        Public Property SetMultiFrmOnwer As Form

        ''' <summary>
        ''' Puts the form where the user left it last: the saved location and size of this form's
        ''' name, when there is one.
        ''' </summary>
        Public Sub SetFormDetails()
            Dim lobjPlace As WindowLocationAndSize = FormDetails.GetSaved(Name)
            If lobjPlace Is Nothing Then Return
            StartPosition = FormStartPosition.Manual
            Location = lobjPlace.Location
            Size = lobjPlace.Size
        End Sub

        ''' <summary>
        ''' The key map's column map for the common column name: of the key map that the second
        ''' argument names (a list's or a screen's, as the callers pass it), else of this form's own;
        ''' the second argument when the key map has none.
        ''' </summary>
        Public Function GetValue(ByVal pstrName As String, ByVal pobjDefault As Object) As Object
            If FormColumnHash Is Nothing OrElse pstrName Is Nothing OrElse Name Is Nothing Then Return pobjDefault
            Dim lstrMap As String = If(TypeOf pobjDefault Is String AndAlso CStr(pobjDefault) <> "", CStr(pobjDefault), Name)
            Dim lhtColumns As Hashtable = TryCast(FormColumnHash(lstrMap.ToUpper()), Hashtable)
            If lhtColumns Is Nothing OrElse Not lhtColumns.ContainsKey(pstrName.ToUpper()) Then Return pobjDefault
            Return lhtColumns(pstrName.ToUpper())
        End Function

        ''' <summary>
        ''' Loads the colour scheme's back colour that ShowFormBackColor and
        ''' cmpButton.ShowBackCustomizedColor apply.
        ''' </summary>
        Public Shared Sub LoadBackColor()
            mobjSchemeBackColor = SystemColors.Control
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If mobjSchemeBackColor.IsEmpty Then LoadBackColor()
            If ShowFormBackColor Then BackColor = mobjSchemeBackColor
            ApplyBackColor(Controls)
            MyBase.OnLoad(e)
        End Sub

        Private Sub ApplyBackColor(ByVal pobjControls As Control.ControlCollection)
            For Each lobjControl As Control In pobjControls
                Dim lobjOverride As IBackColorOverride = TryCast(lobjControl, IBackColorOverride)
                If ShowFormBackColor AndAlso lobjOverride IsNot Nothing AndAlso Not lobjOverride.SkipBackColor Then
                    lobjControl.BackColor = mobjSchemeBackColor
                ElseIf cmpButton.ShowBackCustomizedColor AndAlso TypeOf lobjControl Is cmpButton Then
                    lobjControl.BackColor = mobjSchemeBackColor
                End If
                If lobjControl.HasChildren AndAlso Not TypeOf lobjControl Is cmpForm Then ApplyBackColor(lobjControl.Controls)
            Next
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            If Not Visible Then SavePlace()
            MyBase.OnVisibleChanged(e)
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            SavePlace()
            MyBase.OnFormClosing(e)
        End Sub

        Private Sub SavePlace()
            If FormDetails.SaveWindowsLocationAndSize AndAlso AllowWinStateSave AndAlso Not IS_OpenInTab _
                AndAlso WindowState = FormWindowState.Normal AndAlso IsHandleCreated Then
                FormDetails.Save(Me)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
