' Draws tab headers by owner drawing and closes pages from a cross on their tab. Setting Active
' switches DrawMode, after which OnDrawItem paints each tab's rectangle, either as a gradient from
' the shared colours or in plain control colour. It then draws a cross and the page text, bold on
' the selected tab. HasCloseButton and CloseBounds are used both for drawing and for OnMouseClick,
' so the clickable area is exactly the drawn cross. The shared colour fields serve every tab
' control at once.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace GUI

    ''' <summary>
    ''' A tab control that, once Active, draws its own tab headers: the page's text placed by
    ''' TabTextAlignment, on the scheme's gradients when ShowTabControlBackColor is on, and a close
    ''' cross on pages that ShowCloseButton, which closes the page when clicked.
    ''' </summary>
    Public Class cmpTabControl
        Inherits TabControl

        ''' <summary>The user's tab colours, set once by the main window.</summary>
        Public Shared ShowTabControlBackColor As Boolean
        ''' <summary>
        ''' Read on each draw, so a change shows wherever a tab is next painted.
        ''' </summary>
        Public Shared SelectedBackColorGradient1 As Color = SystemColors.ControlLightLight
        Public Shared SelectedBackColorGradient2 As Color = SystemColors.Control
        Public Shared DeSelectedBackColorGradient1 As Color = SystemColors.Control
        Public Shared DeSelectedBackColorGradient2 As Color = SystemColors.ControlDark

        ''' <summary>
        ''' Side of the cross's square in pixels; the cross sits 4 pixels in from the tab's right
        ''' edge.
        ''' </summary>
        Private Const CLOSE_SIZE As Integer = 8
        Private mblnActive As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property TabTextAlignment As StringAlignment = StringAlignment.Center

        Public Property Active() As Boolean
            Get
                Return mblnActive
            End Get
            Set(ByVal value As Boolean)
                mblnActive = value
                ' OwnerDrawFixed makes the control call OnDrawItem for every tab; Normal returns
                ' the drawing to the system, and HasCloseButton also checks this flag, so clicks
                ' stop closing pages.
                DrawMode = If(value, TabDrawMode.OwnerDrawFixed, TabDrawMode.Normal)
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            ' DrawItem may be raised for an index that no longer has a page, for example while
            ' pages are being removed.
            If e.Index < 0 OrElse e.Index >= TabPages.Count Then Return
            Dim lobjPage As TabPage = TabPages(e.Index)
            Dim lblnSelected As Boolean = (e.Index = SelectedIndex)
            Dim lobjBounds As Rectangle = GetTabRect(e.Index)
            ' A gradient brush cannot be built on an empty rectangle, so a zero-sized tab gets the
            ' plain fill instead.
            If ShowTabControlBackColor AndAlso lobjBounds.Width > 0 AndAlso lobjBounds.Height > 0 Then
                Using lobjBrush As New LinearGradientBrush(lobjBounds,
                        If(lblnSelected, SelectedBackColorGradient1, DeSelectedBackColorGradient1),
                        If(lblnSelected, SelectedBackColorGradient2, DeSelectedBackColorGradient2), LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(lobjBrush, lobjBounds)
                End Using
            Else
                e.Graphics.FillRectangle(SystemBrushes.Control, lobjBounds)
            End If
            Dim lobjTextBounds As Rectangle = lobjBounds
            If HasCloseButton(lobjPage) Then
                ' Keeps the text clear of the cross: a 100-pixel tab leaves 88 pixels for its
                ' text.
                lobjTextBounds.Width -= CLOSE_SIZE + 4
                Dim lobjCross As Rectangle = CloseBounds(lobjBounds)
                e.Graphics.DrawLine(SystemPens.ControlText, lobjCross.Left, lobjCross.Top, lobjCross.Right, lobjCross.Bottom)
                e.Graphics.DrawLine(SystemPens.ControlText, lobjCross.Left, lobjCross.Bottom, lobjCross.Right, lobjCross.Top)
            End If
            Using lobjFormat As New StringFormat()
                lobjFormat.Alignment = TabTextAlignment
                lobjFormat.LineAlignment = StringAlignment.Center
                ' A bold copy of the control's font marks the selected tab; the brush and font are
                ' disposed after each draw.
                Using lobjTextBrush As New SolidBrush(lobjPage.ForeColor), lobjFont As New Font(Font, If(lblnSelected, FontStyle.Bold, Font.Style))
                    e.Graphics.DrawString(lobjPage.Text, lobjFont, lobjTextBrush, lobjTextBounds, lobjFormat)
                End Using
            End Using
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            For lintIndex As Integer = 0 To TabPages.Count - 1
                ' Only the first page whose cross contains the click is removed, and the base
                ' click handling is then skipped.
                If HasCloseButton(TabPages(lintIndex)) AndAlso CloseBounds(GetTabRect(lintIndex)).Contains(e.Location) Then
                    TabPages.RemoveAt(lintIndex)
                    Return
                End If
            Next
            MyBase.OnMouseClick(e)
        End Sub

        Private Function HasCloseButton(ByVal pobjPage As TabPage) As Boolean
            ' Pages other than cmpTabPage never get a cross.
            Return mblnActive AndAlso TypeOf pobjPage Is cmpTabPage AndAlso DirectCast(pobjPage, cmpTabPage).ShowCloseButton
        End Function

        Private Shared Function CloseBounds(ByVal pobjTab As Rectangle) As Rectangle
            ' Centres the cross vertically with integer division: a tab at Top 0 and Height 21
            ' puts its top at 6, since (21 - 8) \ 2 = 6.
            Return New Rectangle(pobjTab.Right - CLOSE_SIZE - 4, pobjTab.Top + (pobjTab.Height - CLOSE_SIZE) \ 2, CLOSE_SIZE, CLOSE_SIZE)
        End Function
    End Class

    ''' <summary>
    ''' A tab page whose caption is kept in MyText; ShowCloseButton gives its tab a close cross in an
    ''' Active cmpTabControl.
    ''' </summary>
    Public Class cmpTabPage
        Inherits TabPage

        Private mstrMyText As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property MyText() As String
            Get
                Return mstrMyText
            End Get
            Set(ByVal value As String)
                ' Keeps the caption and the shown text equal when set through MyText; setting Text
                ' directly leaves MyText unchanged.
                mstrMyText = value
                Text = value
            End Set
        End Property

        Public Property ShowCloseButton As Boolean
    End Class

End Namespace
