Imports Utilities.UtilitiesHelper

''' <summary>
''' One index of the main window's index strip: its name, its value and, for indices that carry
''' one, the indicative value. UpdateIndexControl takes the index's latest figures.
''' </summary>
Public Class IndexInfoControl
    Inherits UserControl

    ''' <summary>The font of every index strip control.</summary>
    Public Shared IndicesFont As Font

    Private ReadOnly mlblName As New Label With {.AutoSize = True, .Dock = DockStyle.Left}
    Private ReadOnly mlblValue As New Label With {.AutoSize = True, .Dock = DockStyle.Left}
    Private ReadOnly mlblIndicative As New Label With {.AutoSize = True, .Dock = DockStyle.Left}

    Public Sub New()
        Controls.AddRange({mlblIndicative, mlblValue, mlblName})
        Height = 18
        If IndicesFont IsNot Nothing Then Font = IndicesFont
    End Sub

    ''' <summary>The name of the index, the key of g_ObjUtility.gobjIndicesByName.</summary>
    Public Property IndiceNameTag As String

    ''' <summary>When set, the control keeps the colours it was given instead of the index's.</summary>
    Public Property SkipOverride As Boolean

    Public Property IndiceNameText As String
        Get
            Return mlblName.Text
        End Get
        Set(ByVal value As String)
            mlblName.Text = value
        End Set
    End Property

    Public Property IndiceNameValue As String
        Get
            Return mlblValue.Text
        End Get
        Set(ByVal value As String)
            mlblValue.Text = value
        End Set
    End Property

    Public Property IndicativeValue As String
        Get
            Return mlblIndicative.Text
        End Get
        Set(ByVal value As String)
            mlblIndicative.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the index given, or, given Nothing, the index of this control's name as the
    ''' utility's index table holds it now. A rise shows green and a fall red.
    ''' </summary>
    Public Sub UpdateIndexControl(ByVal pobjIndice As Indices)
        If pobjIndice Is Nothing AndAlso Not String.IsNullOrEmpty(IndiceNameTag) Then
            pobjIndice = TryCast(UtilityScript.GetInstance.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), Indices)
        End If
        If pobjIndice Is Nothing OrElse (IndiceNameTag IsNot Nothing AndAlso Not pobjIndice.Name.Trim.Equals(IndiceNameTag.Trim, StringComparison.OrdinalIgnoreCase)) Then Return
        If String.IsNullOrEmpty(IndiceNameText) Then IndiceNameText = pobjIndice.Label
        IndiceNameValue = pobjIndice.Value & " (" & pobjIndice.ChangeValue & ")"
        If pobjIndice.IndicativeFlag = Constants.General.FLAG_Y Then IndicativeValue = pobjIndice.IndicativeValue
        If Not SkipOverride Then mlblValue.ForeColor = If(pobjIndice.ChangeValue.TrimStart().StartsWith("-"), Color.Red, Color.Green)
    End Sub

    ''' <summary>A menu item that offers one index for the strip.</summary>
    Public Class IndiceMenuItem
        Inherits ToolStripMenuItem

        Public ReadOnly Property Indice As Indices
        ''' <summary>The panel the index goes to when the item is chosen.</summary>
        Public ReadOnly Property IndicesPanel As Control

        Public Sub New(ByVal pobjIndice As Indices, ByVal pobjIndicesPanel As Control)
            MyBase.New(If(pobjIndice Is Nothing, String.Empty, pobjIndice.Label))
            Indice = pobjIndice
            IndicesPanel = pobjIndicesPanel
        End Sub
    End Class

End Class
