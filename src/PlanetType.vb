' Holds one planet's orbit and position settings as properties, whose ComponentModel attributes
' group and describe them for a property grid. Main's SSE_ functions read and write these
' properties on the planet at CurrentPlanet. Only PlanetStart and OrbitAngle check their input,
' clamping it to 0..360; the other properties store any value.
Imports System.ComponentModel

Public Class PlanetType
    ''' <summary>
    ''' Starts empty rather than Nothing, so a name read before one is assigned is an empty string.
    ''' </summary>
    Private g_PlanetName As String = ""

    'Planet Definitions
    Private g_OrbitSpeed As Single = 1
    Private g_BaseX As Single
    Private g_BaseY As Single
    Private g_BaseZ As Single
    Private g_MaxElevation As Single

    ''' <summary>
    ''' The start position and orbit angle begin at 0, and the radii default to 0 until they are
    ''' set.
    ''' </summary>
    Private g_StartPos As Single = 0
    Private g_RadiusX As Integer
    Private g_RadiusZ As Integer
    Private g_Angle As Single = 0


    ''' <summary>
    ''' BrowsableAttribute(False) hides the name from the property grid, so it is set through code
    ''' such as SSE_SetPlanetName rather than the grid.
    ''' </summary>
    <CategoryAttribute("Name"), _
        BrowsableAttribute(False), _
        DescriptionAttribute("The Planets Name")> _
    Public Property PlanetName() As String
        Get
            Return Me.g_PlanetName
        End Get
        Set(ByVal Value As String)
            Me.g_PlanetName = Value
        End Set
    End Property


    <CategoryAttribute("Settings"), _
        Description("Planet Orbit Speed. Negative Values Will Rotate The Planet In The Opposite Direction.")> _
   Public Property PlanetOrbitSpeed() As Single
        Get
            Return Me.g_OrbitSpeed
        End Get
        Set(ByVal Value As Single)
            Me.g_OrbitSpeed = Value
        End Set
    End Property


    <CategoryAttribute("Position"), _
        DescriptionAttribute("Planets Position On The X Axis")> _
    Public Property PlanetBaseX() As Single
        Get
            Return Me.g_BaseX
        End Get
        Set(ByVal Value As Single)
            Me.g_BaseX = Value
        End Set
    End Property

    <CategoryAttribute("Position"), _
    DescriptionAttribute("Planets Position On The Y Axis")> _
    Public Property PlanetBaseY() As Single
        Get
            Return Me.g_BaseY
        End Get
        Set(ByVal Value As Single)
            Me.g_BaseY = Value
        End Set
    End Property

    <CategoryAttribute("Position"), _
        DescriptionAttribute("Planets Position On The Z Axis")> _
    Public Property PlanetBaseZ() As Single
        Get
            Return Me.g_BaseZ
        End Get
        Set(ByVal Value As Single)
            Me.g_BaseZ = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in g_MaxElevation with no bounds; unlike OrbitAngle, it is not clamped.
    ''' </summary>
    <CategoryAttribute("Orbit Transformers"), _
    DescriptionAttribute("Planets Oribtal Angle")> _
    Public Property PlanetElevation() As Single
        Get
            Return Me.g_MaxElevation
        End Get
        Set(ByVal Value As Single)
            Me.g_MaxElevation = Value
        End Set
    End Property

    <CategoryAttribute("Orbit Transformers"), _
    DescriptionAttribute("Planets Starting Position ( Value Between 0.0 and 360.0 )")> _
    Public Property PlanetStart() As Single
        Get
            Return Me.g_StartPos
        End Get
        Set(ByVal Value As Single)
            ' Out-of-range values are clamped, not rejected: -10 stores 0 and 370 stores 360,
            ' while both 0 and 360 themselves are kept.
            If Value < 0 Then Value = 0
            If Value > 360 Then Value = 360
            Me.g_StartPos = Value
        End Set
    End Property


    <CategoryAttribute("Orbit Transformers"), _
    DescriptionAttribute("Planets Radius On The X Axis.")> _
    Public Property PlanetRadiusX() As Integer
        Get
            Return Me.g_RadiusX
        End Get
        Set(ByVal Value As Integer)
            Me.g_RadiusX = Value
        End Set
    End Property

    <CategoryAttribute("Orbit Transformers"), _
    DescriptionAttribute("Planets Radius On The Z Axis.")> _
    Public Property PlanetRadiusZ() As Integer
        Get
            Return Me.g_RadiusZ
        End Get
        Set(ByVal Value As Integer)
            Me.g_RadiusZ = Value
        End Set
    End Property

    <CategoryAttribute("Orbit Transformers"), _
        DescriptionAttribute("Planets Orbital Angle. ( Enter A Value Between 0 And 360 )")> _
    Public Property OrbitAngle() As Single
        Get
            Return Me.g_Angle
        End Get
        Set(ByVal Value As Single)
            ' Uses the same clamp as PlanetStart; for example, -5 stores 0.
            If Value < 0 Then Value = 0
            If Value > 360 Then Value = 360
            Me.g_Angle = Value
        End Set
    End Property

End Class
