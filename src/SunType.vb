' Holds the sun's settings as property-grid properties. When Globals.Override is 0, each of the
' three Image properties also saves its image to a fixed PNG under WorkingDir\Temp, records that
' path in Globals.Sun and sets a change flag to 1. Each of them resets Override to 0 afterwards,
' so an override covers one assignment. Main's SSE_SetSun texture calls use that override to
' reload the PNGs without saving them again. WorkingDir and its Temp folder must exist before an
' image is assigned with Override 0.
Imports System.ComponentModel

Public Class SunType
    Private g_SunName As String = ""
    Private g_SunSize As Integer = 5000
    Private g_SunGravity As Single = 0
    Private g_SunRotation As Single = 0
    ''' <summary>
    ''' New overwrites the other scalar fields, so this 0.1 and the images' Nothing are the initial
    ''' values a new instance keeps.
    ''' </summary>
    Private g_SunARotation As Single = 0.1
    Private g_Atmosphere As Boolean = True
    Private g_AtmosphereTexture As Image
    Private g_Texture As Image
    Private g_BumpMap As Image

    <CategoryAttribute("Name"), _
        BrowsableAttribute(True), _
        DescriptionAttribute("The Suns Name")> _
    Public Property SunName() As String
        Get
            Return Me.g_SunName
        End Get
        Set(ByVal Value As String)
            Me.g_SunName = Value
        End Set
    End Property

    <CategoryAttribute("Settings"), _
        BrowsableAttribute(True), _
        DescriptionAttribute("The Suns Size.")> _
    Public Property SunSize() As Integer
        Get
            Return Me.g_SunSize
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are raised to 1, so 0 or -5 store 1. The constructor writes g_SunSize
            ' directly and skips this clamp.
            If Value < 1 Then Value = 1
            Me.g_SunSize = Value
        End Set
    End Property

    <CategoryAttribute("Settings"), _
        DescriptionAttribute("The Sun Gravity ( 1.0 for Earth Gravity ).")> _
    Public Property SunGravity() As Single
        Get
            Return Me.g_SunGravity
        End Get
        Set(ByVal Value As Single)
            Me.g_SunGravity = Value
        End Set
    End Property

    <CategoryAttribute("Settings"), _
       Description("The Suns Rotation Speed. The Lower The Value The Slower It turns. Negative Values Rotate The Planet In The Opposite Direction.")> _
   Public Property RotationSpeed() As Single
        Get
            Return Me.g_SunRotation
        End Get
        Set(ByVal Value As Single)
            Me.g_SunRotation = Value
        End Set
    End Property

    <CategoryAttribute("Settings"), _
       Description("The Suns Atmosphere Rotation Speed. The Lower The Value The Slower It turns. Negative Values Rotate The Planet In The Opposite Direction.")> _
   Public Property AtmosphereRotationSpeed() As Single
        Get
            Return Me.g_SunARotation
        End Get
        Set(ByVal Value As Single)
            Me.g_SunARotation = Value
        End Set
    End Property

    ' Media


    <CategoryAttribute("Atmosphere"), _
        DescriptionAttribute("Sun Has An Atmosphere? ( Could also be used as a second texture )")> _
    Public Property Atmosphere() As Boolean
        Get
            Return Me.g_Atmosphere
        End Get
        Set(ByVal value As Boolean)
            Me.g_Atmosphere = value
        End Set
    End Property

    <CategoryAttribute("Atmosphere"), _
        DescriptionAttribute("Texture For Atmosphere. ( Could also be used as a second texture )")> _
    Public Property AtmosphereTexture() As Image
        Get
            Return Me.g_AtmosphereTexture
        End Get
        Set(ByVal Value As Image)
            ' The image is stored before the Override check, so with Override nonzero the property
            ' still changes while the PNG, the path and ChangeAtmosphere stay as they were.
            Me.g_AtmosphereTexture = Value
            If Globals.Override = 0 Then
                Me.g_AtmosphereTexture.Save(Globals.WorkingDir & "\Temp\Sun_Atmosphere.png", System.Drawing.Imaging.ImageFormat.Png)
                Globals.Sun.SunAtmosphereTexture = Globals.WorkingDir & "\Temp\Sun_Atmosphere.png"
                Globals.Sun.ChangeAtmosphere = 1
            End If
            ' Reset after both branches, so an override set for this assignment does not carry
            ' over to the next one.
            Globals.Override = 0
        End Set
    End Property

    <CategoryAttribute("Surface"), _
        DescriptionAttribute("Sun Surface Texture.")> _
    Public Property SunTexture() As Image
        Get
            Return Me.g_Texture
        End Get
        Set(ByVal Value As Image)
            Me.g_Texture = Value
            ' Follows the same save, path and flag sequence as AtmosphereTexture, using
            ' Sun_Texture.png and ChangeSurface. Globals.Sun.SunTexture holds the path string,
            ' while this class holds the Image.
            If Globals.Override = 0 Then
                Me.g_Texture.Save(Globals.WorkingDir & "\Temp\Sun_Texture.png", System.Drawing.Imaging.ImageFormat.Png)
                Globals.Sun.SunTexture = Globals.WorkingDir & "\Temp\Sun_Texture.png"
                Globals.Sun.ChangeSurface = 1
            End If
            Globals.Override = 0
        End Set
    End Property

    <CategoryAttribute("Surface"), _
       Description("Sun Surface Bumpmap.")> _
   Public Property SunBumpMap() As Image
        Get
            Return Me.g_BumpMap
        End Get
        Set(ByVal Value As Image)
            Me.g_BumpMap = Value
            ' Follows the same sequence, using Sun_BumpMap.png and ChangeBump.
            If Globals.Override = 0 Then
                Me.g_BumpMap.Save(Globals.WorkingDir & "\Temp\Sun_BumpMap.png", System.Drawing.Imaging.ImageFormat.Png)
                Globals.Sun.SunBumpMap = Globals.WorkingDir & "\Temp\Sun_BumpMap.png"
                Globals.Sun.ChangeBump = 1
            End If
            Globals.Override = 0
        End Set
    End Property

    ''' <summary>
    ''' Assigns the fields directly, bypassing the SunSize clamp and the image setters, so
    ''' constructing a SunType writes no files. SunDefault in Globals is built this way with size
    ''' 5000.
    ''' </summary>
    Public Sub New(ByVal sun_name As String, ByVal sun_size As Integer, ByVal sun_gravity As Single, ByVal atmos As Boolean, ByVal rot_speed As Single)
        Me.g_SunName = sun_name
        Me.g_SunSize = sun_size
        Me.g_SunGravity = sun_gravity
        Me.g_Atmosphere = atmos
        Me.g_SunRotation = rot_speed
    End Sub
End Class
