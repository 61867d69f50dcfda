Imports System.Drawing.Drawing2D
'ARC_CONTROL
'Controls
Public Enum Shape_Value  'for power scale
	Hexagon = 0
	Rectangle = 1
	Triangle = 2
	Round = 3
End Enum
Public Enum Style_Value  'for power scale
	Solid = 0
	Gradient = 1
End Enum
'ANIMATION_BOXES
Public Enum LinearGradientMode
	Horizontal = 0
	Vertical = 1
	ForwardDiagonal = 2
	BackwardDiagonal = 3
	None = 4
End Enum
