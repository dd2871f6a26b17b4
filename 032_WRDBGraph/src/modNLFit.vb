''' <summary>
''' Least-squares fit of a sine curve y = Mean + Amplitude * sin(2 * pi / Period * x + PhaseAngle).
''' For a fixed period the fit is linear in Mean, a = Amplitude * cos(PhaseAngle) and
''' b = Amplitude * sin(PhaseAngle); the period is found by a search that minimizes the residuals.
''' </summary>
Friend Module modNLFit

    ''' <summary>
    ''' Fits the sine curve to the points. A Period above zero is kept; otherwise it is searched for
    ''' between a twentieth of the X range and the whole range. StdDev is the standard error of the
    ''' fit and Description a summary for the stats box.
    ''' </summary>
    Friend Sub ComputeSineCurve(ByVal X() As Double, ByVal Y() As Double, ByRef Mean As Double, ByRef Amplitude As Double,
                                ByRef PhaseAngle As Double, ByRef Period As Double, ByRef StdDev As Double, ByRef Description As String)
        If X.Length < 4 Then Throw New ApplicationException("At least four points are needed to fit a sine curve.")
        Dim Range As Double = X.Max - X.Min
        If Range <= 0 Then Throw New ApplicationException("The points must span a range of X values to fit a sine curve.")
        Dim Best As Double = Period, BestSS As Double = Double.MaxValue
        If Period <= 0 Then
            ' Coarse scan of the period, then a golden-section refinement around the best one.
            Dim Lo As Double = Range / 20, Hi As Double = Range
            For i As Integer = 0 To 200
                Dim p As Double = Lo * Math.Pow(Hi / Lo, i / 200)
                Dim ss As Double = FitPeriod(X, Y, p, Nothing)
                If ss < BestSS Then BestSS = ss : Best = p
            Next
            Dim a As Double = Best / Math.Pow(Hi / Lo, 1 / 200), b As Double = Best * Math.Pow(Hi / Lo, 1 / 200)
            Dim g As Double = (Math.Sqrt(5) - 1) / 2
            For i As Integer = 1 To 60
                Dim c As Double = b - g * (b - a), d As Double = a + g * (b - a)
                If FitPeriod(X, Y, c, Nothing) < FitPeriod(X, Y, d, Nothing) Then b = d Else a = c
            Next
            Best = (a + b) / 2
        End If
        Dim Coef(2) As Double
        Dim SSE As Double = FitPeriod(X, Y, Best, Coef)
        Period = Best
        Mean = Coef(0)
        Amplitude = Math.Sqrt(Coef(1) ^ 2 + Coef(2) ^ 2)
        PhaseAngle = Math.Atan2(Coef(2), Coef(1))
        StdDev = Math.Sqrt(SSE / Math.Max(1, X.Length - 4))
        Description = String.Format("Sine Fit\nMean: {0:N4}\nAmplitude: {1:N4}\nPeriod: {2:N4}\nPhase Angle: {3:N4}\nStd Error: {4:N4}\nNum Pts: {5}",
                                    Mean, Amplitude, Period, PhaseAngle, StdDev, X.Length)
    End Sub

    ''' <summary>
    ''' Solves the linear least squares for one period and returns the sum of squared residuals;
    ''' Coef receives Mean, a and b when given.
    ''' </summary>
    Private Function FitPeriod(ByVal X() As Double, ByVal Y() As Double, ByVal Period As Double, ByVal Coef() As Double) As Double
        Dim w As Double = 2 * Math.PI / Period
        Dim A(2, 3) As Double
        For i As Integer = 0 To X.Length - 1
            Dim f() As Double = {1, Math.Sin(w * X(i)), Math.Cos(w * X(i))}
            For r As Integer = 0 To 2
                For c As Integer = 0 To 2
                    A(r, c) += f(r) * f(c)
                Next
                A(r, 3) += f(r) * Y(i)
            Next
        Next
        ' Gauss-Jordan elimination with partial pivoting on the 3 x 3 normal equations.
        For c As Integer = 0 To 2
            Dim p As Integer = c
            For r As Integer = c + 1 To 2
                If Math.Abs(A(r, c)) > Math.Abs(A(p, c)) Then p = r
            Next
            If Math.Abs(A(p, c)) < 1.0E-300 Then Return Double.MaxValue
            For k As Integer = 0 To 3
                Dim t As Double = A(c, k) : A(c, k) = A(p, k) : A(p, k) = t
            Next
            For r As Integer = 0 To 2
                If r <> c Then
                    Dim m As Double = A(r, c) / A(c, c)
                    For k As Integer = c To 3
                        A(r, k) -= m * A(c, k)
                    Next
                End If
            Next
        Next
        Dim M0 As Double = A(0, 3) / A(0, 0), S As Double = A(1, 3) / A(1, 1), Cc As Double = A(2, 3) / A(2, 2)
        If Coef IsNot Nothing Then Coef(0) = M0 : Coef(1) = S : Coef(2) = Cc
        Dim SSE As Double = 0
        For i As Integer = 0 To X.Length - 1
            SSE += (Y(i) - (M0 + S * Math.Sin(w * X(i)) + Cc * Math.Cos(w * X(i)))) ^ 2
        Next
        Return SSE
    End Function

End Module
