' Holds the controls of the form as WithEvents fields on top of the cmpForm base, so that event
' handlers elsewhere in the class can attach to them with Handles clauses; a declaration alone
' creates no control, so each field stays Nothing until it is assigned.
Imports GUI
Imports InterfaceLC.Connection
Imports InterfaceLC.FieldUtils

Partial Public Class frmOptionAid
    Inherits cmpForm

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls, and WithEvents moves Handles
    ''' bindings from the old instance to the new one whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents Label2 As cmpLabel
    Friend WithEvents Label1 As cmpLabel
    ''' <summary>
    ''' A NumericUpDown keeps a Decimal Value between its Minimum and Maximum, and setting Value
    ''' outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents VolumeMovementSpotPriceNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpotPriceVolumeNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimeMovementSpotPriceNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpotPriceTimeNumericUpDown As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A TrackBar Value is an Integer held between Minimum and Maximum.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar3 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar4 As System.Windows.Forms.TrackBar
    Friend WithEvents gbTrackBars As cmpGroupBox
    Friend WithEvents tlpTrackBars As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As cmpLabel
    Friend WithEvents Label3 As cmpLabel
    Friend WithEvents Label13 As cmpLabel
    Friend WithEvents Label12 As cmpLabel
    Friend WithEvents Label11 As cmpLabel
    Friend WithEvents TextBox29 As cmpTextbox
    Friend WithEvents TextBox30 As cmpTextbox
    Friend WithEvents TextBox31 As cmpTextbox
    Friend WithEvents TextBox32 As cmpTextbox
    Friend WithEvents TextBox25 As cmpTextbox
    Friend WithEvents tlpResults As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbResults As cmpGroupBox
    Friend WithEvents tlpYieldCurve As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As cmpLabel
    Friend WithEvents Label7 As cmpLabel
    Friend WithEvents Label6 As cmpLabel
    Friend WithEvents Label21 As cmpLabel
    Friend WithEvents Label20 As cmpLabel
    Friend WithEvents Label19 As cmpLabel
    Friend WithEvents TextBox26 As cmpTextbox
    Friend WithEvents TextBox27 As cmpTextbox
    Friend WithEvents TextBox28 As cmpTextbox
    Friend WithEvents txtAdr As cmpTextbox
    Friend WithEvents gbYieldCurve As cmpGroupBox
    ''' <summary>
    ''' These labels use the standard Windows Forms Label type rather than cmpLabel.
    ''' </summary>
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label17 As cmpLabel
    Friend WithEvents Label63 As cmpLabel
    Friend WithEvents Label61 As cmpLabel
    Friend WithEvents Label59 As cmpLabel
    Friend WithEvents Label65 As cmpLabel
    Friend WithEvents Label69 As cmpLabel
    Friend WithEvents Label67 As cmpLabel
    ''' <summary>
    ''' Unlike the Friend fields, Chart1 is Private, so only code inside this class can reach it.
    ''' </summary>
    Private WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label73 As cmpLabel
    Friend WithEvents ContractSelector1 As ContractSelector.ContractSelector
End Class
