' Reads grid display settings from one delimited record string and turns them into drawing
' objects. The constructor wraps the string in a RecordHelper. Each property then looks up its own
' named field in the ROW_DATA_START record every time it is read, with no caching. Colour fields
' are converted with CInt and passed to Color.FromArgb, so each one holds a packed 32-bit ARGB
' value. The font field is a comma-separated description that GridFont decodes, and a non-numeric
' part makes the conversion throw.
Imports RecordSplitter

Public Class clsReadColors
    Dim mstrData As String
    ''' <summary>
    ''' Created once in the constructor; every property reads through it.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper

    ''' <summary>
    ''' Builds the grid font from a field of the form name,size,flag,flag. With exactly four parts,
    ''' -1 in the third part adds FontStyle.Bold (1) and -1 in the fourth adds Italic (2). For
    ''' Name,12,-1,-1 the style is 3, meaning bold italic, at 12 pixels.
    ''' </summary>
    Public ReadOnly Property GridFont() As System.Drawing.Font

        Get
            Dim ofont As System.Drawing.Font
            Dim lstrFont As String
            Dim lstrFonts As String()
            Dim lenmFonts As Integer = 0

            lstrFont = mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.GridFont)
            lstrFonts = lstrFont.Split(","c)

            ' The flags are honoured only when there are exactly four parts, and other lengths
            ' give Regular. The name and size are still read from parts 0 and 1, so fewer than two
            ' parts makes the indexing throw.
            If lstrFonts.Length = 4 Then
                If Convert.ToInt16(lstrFonts(2)) = -1 Then
                    lenmFonts = lenmFonts + 1
                End If

                If Convert.ToInt16(lstrFonts(3)) = -1 Then
                    lenmFonts = lenmFonts + 2
                End If
            End If

            ' The size is taken in pixels rather than points, and CInt rounds a fractional size.
            ofont = New Font(lstrFonts(0), CInt(lstrFonts(1)), CType(lenmFonts, FontStyle), GraphicsUnit.Pixel)

            Return ofont
        End Get

    End Property

    Public ReadOnly Property GridBGColor() As System.Drawing.Color
        Get
            ' The field must be a whole number in Integer range. Negative values are normal here:
            ' an opaque colour has its top alpha byte set, so opaque black is -16777216.
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.BGColor)))
        End Get
    End Property

    Public ReadOnly Property ScripAlertBGColor() As System.Drawing.Color
        Get
            ' Uses the same packed ARGB parsing as GridBGColor, applied to the scrip alert field.
            Return Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.ScripAlertBGColor)))
        End Get
    End Property

    Public ReadOnly Property GridFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.FGColor)))
        End Get
    End Property

    Public ReadOnly Property CellUpFillBGColor() As System.Drawing.Color
        Get
            ' The Up, Down and Nochange properties each read a separate field, so changing one
            ' colour in the record never affects another.
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.UpFillBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellUpBorderBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.UpBorderBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellUpFillFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.UpFillFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellUpBorderFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.UpBorderFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellUpFontColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.UpFontColor)))
        End Get
    End Property

    Public ReadOnly Property CellDownFillFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.DownFillFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellDownBorderFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.DownBorderFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellDownFillBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.DownFillBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellDownBorderBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.DownBorderBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellDownFontColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.DownFontColor)))
        End Get
    End Property

    Public ReadOnly Property CellNochangeFillBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.NochangeFillBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellNochangeBorderBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.NochangeBorderBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellNochangeFillFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.NochangeFillFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellNochangeBorderFGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.NochangeBorderFGColor)))
        End Get
    End Property

    Public ReadOnly Property CellNoChangeFontColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.NoChangeFontColor)))
        End Get
    End Property

    Public ReadOnly Property RowSelectBGColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.RowSelectBGColor)))
        End Get
    End Property

    Public ReadOnly Property CellSelectColor() As System.Drawing.Color
        Get
            ' The property is named CellSelectColor but reads the CellSelectBGColor field.
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.CellSelectBGColor)))
        End Get
    End Property

    Public ReadOnly Property GridLinesColor() As System.Drawing.Color
        Get
            ' Uses the same packed ARGB conversion for the colour of the grid lines.
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Global.Constants.General.ROW_DATA_START, Constant.GridConstants.GridLinesColor)))
        End Get
    End Property

    ''' <summary>
    ''' Keeps the raw string unchanged in mstrData and gives RecordHelper the same text to look
    ''' fields up in.
    ''' </summary>
    Public Sub New(ByVal Data As String)
        mstrData = Data
        mobjRecordHelper = New RecordHelper(mstrData)
    End Sub

End Class
