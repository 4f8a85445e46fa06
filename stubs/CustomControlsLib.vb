' Stand-in for CustomControlsLib, an outside control library that no package registry serves.
' It holds only the members that Form1 uses: working trackbars and a working button built on the
' standard controls. The appearance members only keep their values; no gradient is painted.
Namespace Global.CustomControlsLib

  Public Class MyTrackBar
    Inherits TrackBar

    Public Property BorderRoundRectSize As Size
    Public Property DefaultValue As Integer
    Public Property Logaritmicity As Single
    Public Property SmartResolutionFigures As Integer
    Public Property TextColor As Color
    Public Property ThumbRoundRectSize As Size
    Public Property ThumbSize As Integer

    Public Sub New()
      ' The designer gives the trackbars a height of 17 to 24 pixels, so it must not be fixed.
      AutoSize = False
    End Sub
  End Class

  Public Class MyButton
    Inherits Button

    Public Enum eFillType
      Solid
      LinearVertical
      LinearHorizontal
    End Enum

    Public Enum eShape
      Rectangle
      Ellipse
    End Enum

    Public Class CornersValues
      Public All, LowerLeft, LowerRight, UpperLeft, UpperRight As Short
    End Class

    Public Class FocalPointsValues
      Public CenterPtX, CenterPtY, FocusPtX, FocusPtY As Single
    End Class

    Public Event ClickButtonArea(ByVal Sender As Object, ByVal e As EventArgs)

    Public Property CenterPtTracker As DesignerRectTracker
    Public Property FocusPtTracker As DesignerRectTracker
    Public Property ColorFillBlend As cBlendItems
    Public Property ColorFillBlendChecked As cBlendItems
    Public Property ColorFillSolid As Color
    Public Property ColorFillSolidChecked As Color
    Public Property Corners As New CornersValues
    Public Property FillType As eFillType
    Public Property FillTypeChecked As eFillType
    Public Property FocalPoints As New FocalPointsValues
    Public Property FocalPointsChecked As New FocalPointsValues
    Public Property ImageSize As Size
    Public Property Shape As eShape
    Public Property SideImage As Image
    Public Property SideImageAlign As ContentAlignment
    Public Property SideImageSize As Size
    Public Property TextMargin As Padding
    Public Property TextShadow As Color

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
      MyBase.OnClick(e)
      RaiseEvent ClickButtonArea(Me, e)
    End Sub
  End Class

  Public Class cBlendItems
    Public Property iColor As Color()
    Public Property iPoint As Single()
  End Class

  Public Class DesignerRectTracker
    Public Property IsActive As Boolean
    Public Property TrackerRectangle As RectangleF
  End Class

End Namespace
