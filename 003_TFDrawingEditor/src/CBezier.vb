' Models a quadratic Bézier curve from two end points and one control point, and approximates it
' by a polyline of nbPoints segments. Draw renders that polyline on a Graphics and, optionally,
' the two control lines in red. GetPoints appends the same samples, rounded to whole units, to a
' caller's array. Both compute interior points through Calcul, which sums the control points
' weighted by Bernstein values from B.
Imports System.Drawing

Public Class CBezier
    Dim Degré As Integer = 2
    Dim nbPoints As Integer = 16
    ''' <summary>
    ''' Index 0 is the first end point, 1 the control point and 2 the second end point, matching
    ''' Point1, ControlPoint and Point2.
    ''' </summary>
    Dim P() As PointF

    Public Property PointsCount() As Integer
        Get
            Return nbPoints
        End Get
        Set(value As Integer)
            nbPoints = value
        End Set
    End Property

    Public Property Point1() As PointF
        Get
            Return P(0)
        End Get
        Set(value As PointF)
            P(0) = value
        End Set
    End Property

    Public Property Point2() As PointF
        Get
            Return P(2)
        End Get
        Set(value As PointF)
            P(2) = value
        End Set
    End Property

    Public Property ControlPoint() As PointF
        Get
            Return P(1)
        End Get
        Set(value As PointF)
            P(1) = value
        End Set
    End Property

    Public Sub New(ByVal Pt1 As PointF, ByVal Pt2 As PointF, ByVal ControlPoint As PointF)
        ' Définition des paramètres
        Degré = 2
        ReDim P(Degré)
        P(0) = Pt1
        P(1) = ControlPoint
        P(2) = Pt2
    End Sub

    Public Sub Draw(ByVal Destination As Graphics, Optional ShowTangeant As Boolean = True)
        ' Dessine une courbe
        Dim t As Double, X As Double, Y As Double
        ' Holds nbPoints + 1 points: the exact end points at 0 and nbPoints, and interior samples
        ' at t = k / nbPoints; with 16, t runs 1/16 to 15/16.
        Dim Origine(nbPoints) As PointF
        Origine(0).X = P(0).X
        Origine(0).Y = P(0).Y
        For t = 1 To nbPoints - 1 Step 1
            ' tableau de points
            Calcul(t / nbPoints, Origine(t).X, Origine(t).Y)
        Next
        Origine(nbPoints).X = P(Degré).X
        Origine(nbPoints).Y = P(Degré).Y
        ' on trace
        Destination.DrawLines(Pens.Black, Origine)
        If ShowTangeant Then
            Destination.DrawLine(Pens.Red, P(0), P(1))
            Destination.DrawLine(Pens.Red, P(1), P(2))
        End If

    End Sub

    Public Sub GetPoints(ByRef TabPoints() As PointF)
        ' Retourne les points de la courbe de Bezier sans les dessiner
        Dim t As Double
        Dim iFirst As Integer = UBound(TabPoints)
        ' The start point goes into the caller's current last slot, overwriting it; a one-element
        ' array (UBound 0) grows to 17 elements with the curve in 0 to 16.
        ReDim Preserve TabPoints(iFirst + nbPoints)
        TabPoints(iFirst).X = P(0).X
        TabPoints(iFirst).Y = P(0).Y
        For t = 1 To nbPoints - 1 Step 1
            Calcul(t / nbPoints, TabPoints(iFirst + t).X, TabPoints(iFirst + t).Y)
            ' Int(v + 0.5) rounds halves upward, so 3.5 becomes 4 and -2.5 becomes -2; the end
            ' points stay unrounded.
            TabPoints(iFirst + t).X = Int(TabPoints(iFirst + t).X + 0.5)
            TabPoints(iFirst + t).Y = Int(TabPoints(iFirst + t).Y + 0.5)
        Next
        TabPoints(iFirst + nbPoints).X = P(Degré).X
        TabPoints(iFirst + nbPoints).Y = P(Degré).Y
    End Sub

    Private Sub Calcul(ByVal t As Double, ByRef X As Double, ByRef Y As Double)
        ' formule paramétrique d'une courbe de Bezier
        Dim i As Integer, coef As Double
        X = 0 : Y = 0
        For i = 0 To Degré
            coef = B(Degré, i, t)
            X = X + coef * P(i).X
            Y = Y + coef * P(i).Y
        Next i
    End Sub

    Private Function B(ByVal n As Integer, ByVal i As Integer, ByVal t As Double) As Double
        ' Fonction de Bernstein
        If i = 0 Then
            B = (1 - t) ^ n
        Else
            ' Builds each weight from the previous one; for n = 2, t = 0.5: 0.25, then 0.25 × 1 ×
            ' 2 = 0.5, then 0.5 × 1 × 0.5 = 0.25. Callers keep t below 1, so 1 - t is never zero.
            B = t / (1 - t) * (n - i + 1) / i * B(n, i - 1, t)
        End If
    End Function

End Class
