' Holds one index's display data as a serializable object: identity, source and segment, label,
' value, change and indicative fields. The constructor fills every field with a Constants.REQUEST
' or Constants.NA placeholder and sets the position to Hide. Most setters turn blank input back
' into those placeholders, so consumers see a marker instead of an empty string. The fields are
' public, so writing them directly skips that step. Key builds a lookup string from source,
' segment and name.
Option Strict On
Option Explicit On


Namespace UtilitiesHelper
    <Serializable()> _
    Public Class Indices

#Region " Data Members "

        ''' <summary>
        ''' The integer values 0 to 2 match the only range that DisplayPosition accepts.
        ''' </summary>
        Public Enum IndicePosition
            Left = 0
            Right = 1
            Hide = 2
        End Enum

        Public mstrId As String
        Public mstrSource As String
        Public mstrSegment As String
        Public mstrLabel As String
        Public mstrName As String
        Public mintDisplayPosition As IndicePosition
        Public mstrValue As String
        Public mstrChangeValue As String
        ''' <summary>
        ''' Holds a Short, not a Boolean: the constructor sets 3, and isUpDownn stores any Short
        ''' without a check.
        ''' </summary>
        Public mblnIsUp As Short
        Public mstrIndicativeFlag As String
        Public mstrIndicativeValue As String

#End Region

#Region " Constructor "

        Public Sub New()
            mstrId = Constants.REQUEST
            mstrSource = Constants.NA
            mstrSegment = Constants.NA
            mstrLabel = Constants.REQUEST
            mstrName = Constants.REQUEST
            mintDisplayPosition = IndicePosition.Hide
            mstrValue = Constants.NA
            mstrChangeValue = Constants.NA
            mblnIsUp = 3
            mstrIndicativeFlag = Constants.NA
            mstrIndicativeValue = Constants.REQUEST
        End Sub

#End Region

#Region " Properties "

        Public Property Id() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public ReadOnly Property Key() As String
            Get
                ' Built from the current fields on every read. With source "A", segment "B" and
                ' name "X", the key is A, separator, B, separator, X. A fresh object joins NA, NA
                ' and REQUEST the same way.
                Return mstrSource & Constants.KeySeparator & mstrSegment & Constants.KeySeparator & mstrName
            End Get
        End Property

        Public Property Source() As String
            Get
                Return mstrSource
            End Get
            Set(ByVal Value As String)
                ' Nothing, empty and whitespace-only values all become Constants.NA.
                If (Value Is Nothing OrElse Value.Trim().Length = 0) Then
                    Value = Constants.NA
                End If
                mstrSource = Value
            End Set
        End Property

        Public Property Segment() As String
            Get
                Return mstrSegment
            End Get
            Set(ByVal Value As String)
                If (Value Is Nothing OrElse Value.Trim().Length = 0) Then
                    Value = Constants.NA
                End If
                mstrSegment = Value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return mstrLabel
            End Get
            Set(ByVal Value As String)
                ' Falls back to the current Name, so Name must be set first. On a new object,
                ' setting Label to "" stores Constants.REQUEST, the default name. Value must not
                ' be Nothing here, because Trim is called before any check.
                If (Value.Trim().Length = 0 OrElse Value = Constants.NA) Then
                    mstrLabel = mstrName
                Else
                    mstrLabel = Value
                End If
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        Public Property DisplayPosition() As Integer
            Get
                Return CInt(mintDisplayPosition)
            End Get
            Set(ByVal Value As Integer)
                ' Out-of-range input becomes Hide rather than being rejected. Setting 7 stores
                ' IndicePosition.Hide, and the getter then returns 2.
                Select Case Value
                    Case 0, 1, 2
                        'valid values
                    Case Else
                        Value = 2
                End Select
                mintDisplayPosition = CType(Value, IndicePosition)
            End Set
        End Property

        Public Property Value() As String
            Get
                Return mstrValue
            End Get
            Set(ByVal Value As String)
                If (Value Is Nothing OrElse Value.Trim().Length = 0) Then
                    Value = Constants.NA
                End If
                mstrValue = Value
            End Set
        End Property

        Public Property ChangeValue() As String
            Get
                Return mstrChangeValue
            End Get
            Set(ByVal Value As String)
                If (Value Is Nothing OrElse Value.Trim().Length = 0) Then
                    Value = Constants.NA
                End If
                mstrChangeValue = Value
            End Set
        End Property

        Public Property isUpDownn() As Short
            Get
                Return mblnIsUp
            End Get
            Set(ByVal Value As Short)
                mblnIsUp = Value
            End Set
        End Property

        Public Property IndicativeFlag() As String
            Get
                Return mstrIndicativeFlag
            End Get
            Set(ByVal Value As String)
                ' Unlike the other text setters, this one substitutes no placeholder, so Nothing
                ' or blank values are stored as given.
                mstrIndicativeFlag = Value
            End Set
        End Property

        Public Property IndicativeValue() As String
            Get
                Return mstrIndicativeValue
            End Get
            Set(ByVal Value As String)
                ' Blank input becomes Constants.REQUEST rather than NA, matching this field's
                ' constructor default.
                If (Value Is Nothing OrElse Value.Trim().Length = 0) Then
                    Value = Constants.REQUEST
                End If
                mstrIndicativeValue = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
