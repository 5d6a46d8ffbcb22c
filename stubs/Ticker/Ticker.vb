' Stand-in for the Ticker control library (not in the tree and not served): a strip that scrolls
' its ticker text from right to left, and the names of the ticker-history request. Only the
' members the program uses.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Ticker
    Public Class Ticker
        Inherits Control

        ' The ticker-history request's servlet, parameter names and values.
        Public Const C_GET_TICKER_HISTORY_DATA As String = "/GetTickerHistoryData"
        Public Const C_History As String = "HISTORY"
        Public Const C_Market As String = "MARKET"
        Public Const C_Segment As String = "SEGMENT"
        Public Const C_Top As String = "TOP"
        Public Const C_High As String = "HIGH"
        Public Const C_Low As String = "LOW"
        Public Const C_WEEKLY As String = "WEEKLY"
        Public Const C_MONTH As String = "MONTHLY"
        Public Const C_QUATERLY As String = "QUARTERLY"
        Public Const C_Year As String = "YEARLY"
        Public Const C_B_YEAR As String = "52 Week"
        Public Const C_General As String = "General"

        Private WithEvents mtmrScroll As New Timer With {.Interval = 50}
        Private mintOffset As Integer
        Private mstrTickerData As String
        Private marrTickerData As clsTickerData()

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        ''' <summary>The font of the ticker text; Nothing uses the control's font.</summary>
        Public Property TextFont As Font

        ''' <summary>
        ''' The items that scroll, one after the other; the text starts again from the right edge
        ''' when they are set.
        ''' </summary>
        Public Property TickerData As clsTickerData()
            Get
                Return marrTickerData
            End Get
            Set(ByVal value As clsTickerData())
                marrTickerData = value
                mstrTickerData = If(value Is Nothing, Nothing, String.Join("     ", Array.ConvertAll(value, Function(item) If(item Is Nothing, "", item.Text))))
                mintOffset = Width
                mtmrScroll.Enabled = Not String.IsNullOrEmpty(mstrTickerData)
                Invalidate()
            End Set
        End Property

        Private Sub mtmrScroll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrScroll.Tick
            mintOffset -= 2
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If String.IsNullOrEmpty(mstrTickerData) Then Return
            Dim lobjFont As Font = If(TextFont, Font)
            Dim lintWidth As Integer = CInt(e.Graphics.MeasureString(mstrTickerData, lobjFont).Width)
            If mintOffset < -lintWidth Then mintOffset = Width
            Using lobjBrush As New SolidBrush(ForeColor)
                e.Graphics.DrawString(mstrTickerData, lobjFont, lobjBrush, mintOffset, (Height - lobjFont.Height) / 2.0F)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mtmrScroll.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>One item of the ticker: the fields of one record of the ticker's reply.</summary>
    Public Class clsTickerData
        Private marrFields As String() = New String() {}

        Public WriteOnly Property AssignData As String()
            Set(ByVal value As String())
                marrFields = If(value, New String() {})
            End Set
        End Property

        ''' <summary>The item as it scrolls: its fields side by side.</summary>
        Public ReadOnly Property Text As String
            Get
                Return String.Join(" ", marrFields)
            End Get
        End Property
    End Class
End Namespace
