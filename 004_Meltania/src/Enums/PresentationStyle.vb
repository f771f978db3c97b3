' Whether figures are shown as percentages or as absolute values.
Namespace Enums
Friend Enum PresentationStyle
    Percent = 0
    Absolute = 1
End Enum
End Namespace
