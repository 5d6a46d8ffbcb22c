' Declares the form-level state and the designer-managed members of a partial form class: a Long
' field starting at zero, six fixed-size string arrays, and the menu items, separators, context
' menu and multi-leg control the designer wires up. The constructor runs InitializeComponent,
' which creates those controls, so nothing may touch them before it returns. Dispose releases the
' components container only on an explicit dispose, then always hands off to the base form.
Imports Utilities.Strings
Imports Utilities.DateAndTimeUtility
Imports Utilities.Numbers

Imports MultiLegMW.MultiLegMW

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private mlngValue As Long = 0L
    ''' <summary>
    ''' VB array bounds name the upper index, so (24) gives 25 slots, 0 to 24; the four A to D
    ''' arrays share that size and each slot stays Nothing until assigned.
    ''' </summary>
    Private marrFieldsA(24) As String
    Private marrFieldsB(24) As String
    Private marrFieldsC(24) As String
    Private marrFieldsD(24) As String
    ''' <summary>
    ''' Bound 18 gives 19 slots, 0 to 18, six fewer than the arrays above.
    ''' </summary>
    Private marrShortFieldsA(18) As String
    Private marrShortFieldsB(18) As String

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' A false disposing argument skips the components container, but the base Dispose runs in both
    ''' cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' InitializeComponent must come first because it assigns every WithEvents field declared
    ''' below; custom setup belongs after it.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses attach their handlers automatically as soon as
    ''' InitializeComponent assigns these fields.
    ''' </summary>
    Friend WithEvents mntOption1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctlMultiLegMW As MultiLegMW.MultiLegMW
    Friend WithEvents sepMenu1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntOption10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuGrid As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntOption12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepMenu2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepMenu3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntOption17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepMenu4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepMenu5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepMenu6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepMenu7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepMenu8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntOption20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOption24 As System.Windows.Forms.ToolStripMenuItem


#End Region

End Class
