Namespace Welmero.AppUnion
''' <summary>The user's grade (level) by score points: a grade for every hundred points, from grade 0.</summary>
Public Class GradeHelper
    Public Const PointsPerGrade As Integer = 100

    Public Shared Function CacGrade(ByVal score As Integer) As Double
        Return Math.Max(0, score) / PointsPerGrade
    End Function
End Class
End Namespace
