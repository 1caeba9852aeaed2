''' <summary>
''' Holds serializable per-component display and test state as public fields, mostly arrays left for
''' other code to size and fill.
''' </summary>
<Serializable()>
Public Class compTestPoints
    Public compSelected As Boolean = False
    Public compRect As Rectangle
    ''' <summary>
    ''' These arrays start as Nothing, so each must be allocated before use.
    ''' </summary>
    Public componentAreaRect() As Rectangle = Nothing
    Public componentSecondAreaRect() As Rectangle = Nothing
    Public currentComponentReference As String
    Public componentReference() As String = Nothing
    Public compIndxToDisplay As Integer = 0
    Public scrollValue() As System.Drawing.Point
    Public scrollSecondValue() As System.Drawing.Point
    Public zoomValue() As Double
    Public testStatus() As Integer
    Public picWidth As Integer
    Public picHeight As Integer
    Public numOfComponents As Integer
End Class
