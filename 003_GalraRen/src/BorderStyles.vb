#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D

#End Region 'Imports

#Region " Enums "

''' <summary>
''' Flags makes the members bit values, so RoundFixedSingle (5) equals Round Or FixedSingle and
''' FixedSingleRoundFrame (6) equals FixedSingle Or RoundFrame.
''' </summary>
<Flags()> Public Enum BorderStyles
    None = 0
    Round = 1
    FixedSingle = 2
    RoundFrame = 4
    RoundFixedSingle = 5
    FixedSingleRoundFrame = 6
End Enum 'BorderStyles


#End Region 'Enums
