' Holds one setting entry used with ImTwain80. Each entry records whether it is a device tag, a
' capability or a custom paper size, which capability and data type it maps to, its current and
' possible values, how it is shown, and the shape of its values. It also carries a dirty flag.
' Every field is exposed through a plain property with no checks, so callers keep the fields
' consistent with each other.
Option Strict On
Option Explicit On 

Public Class TagData


    Enum CustomPaperSizes
        US_Letter
        US_Legal
        A4_Letter
    End Enum
    'Tags can be a device tag or a capability tag
    Enum TagType
        none
        device
        capability
        custompapersize
    End Enum
    ''' <summary>
    ''' This enum starts at 1, and the constructor never sets disp, so a new entry reports Display
    ''' as 0, which matches no member, until a caller assigns it.
    ''' </summary>
    Enum DisplayType
        combo = 1
        updown = 2
        text = 3
    End Enum
    ''' <summary>
    ''' The constructor never sets ct, so a new entry reports none, the zero member.
    ''' </summary>
    Enum ContainerType
        none
        enumeration
        range
        [bool]
        number
        text
        frame
        layout
    End Enum

    Private tt As TagType
    Private cap As ImTwain80.Capabilities
    Private dt As ImTwain80.DataTypes
    Private curval As Object
    ''' <summary>
    ''' Only the IsDirty setter changes this; setting CurrentValue leaves it untouched.
    ''' </summary>
    Private bdirty As Boolean
    Private disp As DisplayType
    ''' <summary>
    ''' This field is untyped, and nothing here ties its contents to Container or DataType.
    ''' </summary>
    Private posval As Object
    Private ct As ContainerType
    Public Sub New()
        bdirty = False
        tt = TagType.none
        cap = 0
        dt = 0
        ' CurrentValue starts as the boxed enum member VariantType.Null rather than Nothing.
        curval = VariantType.Null
    End Sub
    Public Property Type() As TagType
        Get
            Return tt
        End Get
        Set(ByVal Value As TagType)
            tt = Value
        End Set
    End Property

    Public Property Capability() As ImTwain80.Capabilities
        Get
            Return cap
        End Get
        Set(ByVal Value As ImTwain80.Capabilities)
            cap = Value
        End Set
    End Property
    Public Property DataType() As ImTwain80.DataTypes
        Get
            Return dt
        End Get
        Set(ByVal Value As ImTwain80.DataTypes)
            dt = Value
        End Set
    End Property

    Public Property CurrentValue() As Object
        Get
            Return curval
        End Get
        Set(ByVal Value As Object)
            curval = Value
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return bdirty
        End Get
        Set(ByVal Value As Boolean)
            bdirty = Value
        End Set
    End Property

    Public Property Display() As DisplayType
        Get
            Return disp
        End Get
        Set(ByVal Value As DisplayType)
            disp = Value
        End Set
    End Property

    Public Property PossibleValues() As Object
        Get
            Return posval
        End Get
        Set(ByVal Value As Object)
            posval = Value
        End Set
    End Property

    Public Property Container() As ContainerType
        Get
            Return ct
        End Get
        Set(ByVal Value As ContainerType)
            ct = Value
        End Set
    End Property
End Class
