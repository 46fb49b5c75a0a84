#Region " Enums "


''' <summary>
''' [Step] is bracketed because Step is a Visual Basic keyword; the member would not compile without
''' brackets.
''' </summary>
Public Enum HandMotion
    [Step]
    Sweep
End Enum 'HandMotion


Public Enum HandStyle
    Regular
    Pointed
    Custom
End Enum 'HandStyle


''' <summary>
''' Friend keeps this enum inside its own assembly; its values are numbered explicitly from 0.
''' </summary>
Friend Enum ButtonState
    Passive = 0
    Hovering = 1
    Selected = 2
End Enum	'ButtonState


Public Enum CenterStyle
    Regular = 0
    Star8 = 1
    Octagon = 2
    Custom = 3
End Enum	'CenterStyle


Public Enum SymbolStyle
    Numeric = 0
    Classic = 1
    Custom = 2
End Enum	'SymbolStyle


Public Enum MarkerStyle
    Regular = 0
    Ring = 1
    Triangle = 2
    Custom = 3
End Enum	'MarkerStyle


Public Enum PaintObject
    Pen = 0
    Brush = 1
End Enum	 'Paint


Public Enum Renderer
    Outlook2003 = 0
    Outlook2007 = 1
    Custom = 2
End Enum 'AnalogGaugeRenderer


''' <summary>
''' Each member takes its value from the matching Drawing2D.SmoothingMode member, so a SmoothMode
''' casts straight to SmoothingMode.
''' </summary>
Public Enum SmoothMode
    [Default] = Drawing2D.SmoothingMode.Default
    HighSpeed = Drawing2D.SmoothingMode.HighSpeed
    HighQuality = Drawing2D.SmoothingMode.HighQuality
    None = Drawing2D.SmoothingMode.None
    AntiAlias = Drawing2D.SmoothingMode.AntiAlias
End Enum 'SmoothMode
#End Region 'Enums
