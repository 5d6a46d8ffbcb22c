' Partial form members that show or hide startup progress indicators for login, client download
' and master download, apply a font to the indices panel, and load watchlist colours from the
' application's config settings. Each progress flag toggles its picture and label together: True
' shows both, False hides both. The colour loader reads four categories in turn, each inside its
' own Try. A bad or missing entry is logged and leaves that category's WLColor value unchanged,
' while the later categories still load.
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Properties"

    Public WriteOnly Property LoginStarted() As Boolean
        Set(ByVal value As Boolean)
            ' Invalidating the form between the two visibility changes queues a repaint so the
            ' progress picture is redrawn.
            Me.picLoginProgress.Visible = value
            Me.Invalidate()
            Me.lblLoginStatus.Visible = value
        End Set
    End Property

    Public WriteOnly Property ClientsDownloadStart() As Boolean
        Set(ByVal value As Boolean)
            picClientsDownload.Visible = value
            lblClientsDownload.Visible = value
        End Set
    End Property

    Public WriteOnly Property MasterDownloadStart() As Boolean
        Set(ByVal value As Boolean)
            pbMasterDownload.Visible = value
            Me.lblMasterDownload.Visible = value
        End Set
    End Property

    Public WriteOnly Property SetIndicesFont() As System.Drawing.Font
        Set(ByVal value As System.Drawing.Font)
            ' A Nothing font is ignored, so the panel and IndexInfoControl keep their current
            ' font.
            If value IsNot Nothing Then
                pnlIndices.Font = value
                IndexInfoControl.IndicesFont = value
                Me.Invalidate()
                IndexInfoControl.IndicesFont = value
            End If
        End Set
    End Property

#End Region

#Region "Event Functions"

    Private Sub LoadTickImages()

    End Sub

    ''' <summary>
    ''' Reads From The Config File Color Key For Watchlist
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _LoadWLColors()
        ' AppSettingsReader.GetValue throws when a key is absent or its value cannot be converted
        ' to Int32; each Try below catches that.
        Dim tmpGetValueReader As New System.Configuration.AppSettingsReader
        Dim _Red As Integer, _Green As Integer, _Blue As Integer

        ' Bullish
        Try
            _Red = 0 : _Green = 0 : _Blue = 0
            ' All three reads must succeed before the colour is assigned, so one bad key skips the
            ' whole category.
            _Red = CInt(tmpGetValueReader.GetValue(S.g.IsBullish_RED, GetType(Int32)))
            _Green = CInt(tmpGetValueReader.GetValue(S.g.IsBullish_GREEN, GetType(Int32)))
            _Blue = CInt(tmpGetValueReader.GetValue(S.g.IsBullish_BLUE, GetType(Int32)))

            ' FromArgb uses alpha 255 and throws for any component outside 0 to 255; a red of 300,
            ' for example, is logged and the previous colour is kept.
            WLColor.IsBullish = System.Drawing.Color.FromArgb(_Red, _Green, _Blue)

        Catch ex As System.Exception
            ' The exception is logged and not rethrown, so loading goes on with the next category.
            Logger.WriteLog(S.g.tmpMsg & ex.Message)
        End Try


        ' Bearish
        Try
            _Red = 0 : _Green = 0 : _Blue = 0
            _Red = CInt(tmpGetValueReader.GetValue(S.g.IsBearish_RED, GetType(Int32)))
            _Green = CInt(tmpGetValueReader.GetValue(S.g.IsBearish_GREEN, GetType(Int32)))
            _Blue = CInt(tmpGetValueReader.GetValue(S.g.IsBearish_BLUE, GetType(Int32)))

            WLColor.IsBearish = System.Drawing.Color.FromArgb(_Red, _Green, _Blue)

        Catch ex As System.Exception
            Logger.WriteLog(S.g.tmpMsg & ex.Message)
        End Try


        ' Neutral
        Try
            _Red = 0 : _Green = 0 : _Blue = 0
            _Red = CInt(tmpGetValueReader.GetValue(S.g.IsNeutral_RED, GetType(Int32)))
            _Green = CInt(tmpGetValueReader.GetValue(S.g.IsNeutral_GREEN, GetType(Int32)))
            _Blue = CInt(tmpGetValueReader.GetValue(S.g.IsNeutral_BLUE, GetType(Int32)))

            WLColor.IsNeutral = System.Drawing.Color.FromArgb(_Red, _Green, _Blue)

        Catch ex As System.Exception
            Logger.WriteLog(S.g.tmpMsg & ex.Message)
        End Try


        ' Over Sold
        Try
            _Red = 0 : _Green = 0 : _Blue = 0
            _Red = CInt(tmpGetValueReader.GetValue(S.g.IsOverSold_RED, GetType(Int32)))
            _Green = CInt(tmpGetValueReader.GetValue(S.g.IsOverSold_GREEN, GetType(Int32)))
            _Blue = CInt(tmpGetValueReader.GetValue(S.g.IsOverSold_BLUE, GetType(Int32)))

            WLColor.IsOverSold = System.Drawing.Color.FromArgb(_Red, _Green, _Blue)
        Catch ex As System.Exception
            Logger.WriteLog(S.g.tmpMsg & ex.Message)
        Finally
            If tmpGetValueReader IsNot Nothing Then tmpGetValueReader = Nothing
        End Try

    End Sub

#End Region

End Class
