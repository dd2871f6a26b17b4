''' <summary>
''' Computes descriptive statistics, least-squares fit measures and standard normal distribution
''' values. The CalcStats overloads summarize an array in four ways: sum, mean, sample standard
''' deviation and range; the same while skipping NaN; box-plot fences built from a normal
''' approximation; and interpolated percentiles in 5% steps. ComputeLeastSquares reads paired X/Y
''' columns, transforms them by fit type and fills a structFitStats. The normal helpers build on
''' each other: LP3 and the fence overload call NormalInv, Normal calls ERF, and Normal_Cumulative
''' calls Normal_density. Caught exceptions are reported through ErrorMsg instead of being rethrown.
''' </summary>
Module modProbability

    ''' <summary>
    ''' Sets how ComputeLeastSquares transforms each point before summing. Power takes the log of
    ''' both X and Y, Exponential takes the log of Y only, and Linear and OneToOne use the raw
    ''' values.
    ''' </summary>
    Friend Enum enumCurveFit
        Linear
        Power
        Exponential
        OneToOne
    End Enum

    ''' <summary>
    ''' Holds the results of ComputeLeastSquares. The min/max fields describe the raw input, while
    ''' the error measures compare Y with X in transformed space. Slope, Intercept, CorrCoef and
    ''' IndexOfAgreement are set to NaN when the fit cannot be computed.
    ''' </summary>
    Friend Structure structFitStats
        Dim XMin As Double
        Dim XMax As Double
        Dim YMin As Double
        Dim YMax As Double
        Dim NumPoints As Integer
        Dim Slope As Double
        Dim Intercept As Double
        Dim CorrCoef As Double
        Dim MeanAbsError As Double
        Dim RMSError As Double
        Dim NormRMSError As Double
        Dim IndexOfAgreement As Double
    End Structure

    ''' <summary>
    ''' Makes one pass that accumulates the sum and the sum of squares, then uses sqrt((n*Σx² −
    ''' (Σx)²)/(n(n−1))) for the sample standard deviation. For example, {1,2,3} gives Sum 6, ValSum
    ''' 14, Mean 2 and StdDev sqrt((42−36)/6) = 1.
    ''' </summary>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Sum As Double, ByRef Mean As Double, ByRef StdDev As Double, _
                         ByRef Count As Integer, ByRef MinValue As Double, ByRef MaxValue As Double)
        Try
            Dim Ind As Integer, ValSum As Double, ValSumSqr As Double

            Sum = 0
            ValSum = 0
            ' Seeds the extremes so the first value replaces both. In .NET, Double.MinValue is the
            ' most negative double, so all-negative data still works.
            MinValue = Double.MaxValue
            MaxValue = Double.MinValue
            For Ind = 0 To Values.Length - 1
                Sum += Values(Ind)
                ValSum += (Values(Ind) ^ 2)
                MinValue = Math.Min(MinValue, Values(Ind))
                MaxValue = Math.Max(MaxValue, Values(Ind))
            Next Ind

            ' With no values, the extremes would keep their seeds, so they are reset to 0. With
            ' one value, n−1 would be zero, so StdDev is set to 0 directly.
            If Values.Length = 0 Then
                Mean = 0
                StdDev = 0
                MinValue = 0
                MaxValue = 0
            ElseIf Values.Length = 1 Then
                Mean = Values(0)
                StdDev = 0
            Else
                Mean = Sum / Values.Length
                StdDev = Math.Sqrt(((Values.Length * ValSum) - Sum ^ 2) / (Values.Length * (Values.Length - 1.0)))
            End If

            ' In the NaN-filtering overload only valid values arrive here, so Count becomes the
            ' number of non-NaN entries.
            Count = Values.Length
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' As above, leaving out NaN values; ContainsNAN tells whether there were any.
    ''' </summary>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Sum As Double, ByRef Mean As Double, ByRef StdDev As Double, _
                         ByRef Count As Integer, ByRef MinValue As Double, ByRef MaxValue As Double, ByRef ContainsNAN As Boolean)
        ' Removes NaN entries and reuses the base overload. ContainsNAN is True when at least one
        ' value was dropped. An all-NaN input becomes an empty array, so every result comes back
        ' as zero.
        Dim Valid() As Double = Values.Where(Function(v) Not Double.IsNaN(v)).ToArray
        ContainsNAN = Valid.Length < Values.Length
        CalcStats(Valid, Sum, Mean, StdDev, Count, MinValue, MaxValue)
    End Sub

    ''' <summary>
    ''' Estimates the quartiles as if the data were normal, at mean ± NormalInv(0.75)·sd, then
    ''' places fences 1.5 interquartile ranges beyond them. For example, mean 10 and sd 2 give Q1 ≈
    ''' 8.65, Q3 ≈ 11.35, Jump ≈ 2.70, and fences ≈ 4.60 and 15.40.
    ''' </summary>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Mean As Double, ByRef StdDev As Double, _
                         ByRef LowerFence As Double, ByRef UpperFence As Double)

        'calculates values for the box plots symbol

        Try
            Dim Ind As Integer, ValSum As Double, ValSqr As Double, Q1 As Double, Q3 As Double, Jump As Double

            ValSum = 0
            ValSqr = 0

            For Ind = 0 To Values.Length - 1
                ValSum += Values(Ind)
                ValSqr += (Values(Ind) ^ 2)
            Next Ind

            ' With zero or one value the fences open to the full Double range, so no point falls
            ' outside them. Mean and StdDev keep whatever the caller passed in.
            If Values.Length <= 1 Then
                LowerFence = Double.MinValue
                UpperFence = Double.MaxValue
            Else
                Mean = ValSum / Values.Length
                StdDev = Math.Sqrt(((Values.Length * ValSqr) - ValSum ^ 2) / (Values.Length * (Values.Length - 1.0)))
                Q1 = NormalInv(0.25) * StdDev + Mean
                Q3 = NormalInv(0.75) * StdDev + Mean
                Jump = Q3 - Q1
                LowerFence = Q1 - (1.5 * Jump)
                UpperFence = Q3 + (1.5 * Jump)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills 19 percentiles (5 to 95) from a sorted copy, so Values itself is not reordered. Each
    ''' percentile p sits at 1-based rank p(n+1)/100. For example, with n = 9 the 50th percentile is
    ''' rank 5, the fifth smallest value.
    ''' </summary>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Percentiles() As Double)

        Dim SortedPos As Double
        Dim IntPos As Integer
        Dim FracPos As Double
        Dim LowValue As Double
        Dim SortedList As New List(Of Double)

        SortedList.AddRange(Values)
        SortedList.Sort()

        'array needs 19 elements to store 5, 10, 15, ..., 95
        ReDim Percentiles(18)

        For Ind As Integer = 1 To 19
            ' The 5.0 forces floating-point math, so fractional ranks survive.
            SortedPos = (Ind * 5.0) * (SortedList.Count + 1) / 100 'linear method
            ' Ranks outside 1..n cannot be interpolated, so 0 is stored instead. With fewer than
            ' 19 values, for example, the 5th percentile is 0, and an empty input gives all zeros.
            If SortedPos < 1 Or SortedPos > SortedList.Count Then
                Percentiles(Ind - 1) = 0
            Else
                ' Ranks here are at least 1, so Fix acts as floor. The 1-based rank then becomes a
                ' 0-based index by subtracting one.
                IntPos = CInt(Fix(SortedPos))
                LowValue = SortedList(IntPos - 1)
                If IntPos = SortedList.Count Then
                    'take the min value for the last data pt
                    Percentiles(Ind - 1) = LowValue
                Else
                    FracPos = SortedPos - IntPos
                    ' Interpolates linearly between neighbouring sorted values. For example, with
                    ' n = 10 the 25th percentile has rank 2.75, giving x2 + 0.75·(x3 − x2).
                    Percentiles(Ind - 1) = LowValue + FracPos * (SortedList(IntPos) - LowValue)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Values is 2×n, with row 0 holding X and row 1 holding Y. Returns True only when the
    ''' regression measures were computed. An early False for non-positive log input leaves Stats
    ''' partly filled.
    ''' </summary>
    Public Function ComputeLeastSquares(ByVal Values(,) As Double, ByVal FitType As enumCurveFit, _
                                        ByRef Stats As structFitStats) As Boolean

        Dim XVal As Double, YVal As Double
        Dim XSum As Double
        Dim XSqr As Double, YSum As Double, YSqr As Double
        Dim XYSum As Double, AbsErrSum As Double, ErrSqrSum As Double
        Dim I As Integer
        Dim Xdev As Double, Ydev As Double, DevSqrSum As Double, DevProdSum As Double
        Dim XMeanSqrErrAdjSum As Double
        Try
            Stats.XMin = Double.MaxValue
            Stats.XMax = Double.MinValue
            Stats.YMin = Double.MaxValue
            Stats.YMax = Double.MinValue
            XSum = 0
            XSqr = 0
            YSum = 0
            YSqr = 0
            XYSum = 0
            AbsErrSum = 0
            ErrSqrSum = 0

            ' The second dimension counts the points (columns).
            Stats.NumPoints = Values.GetLength(1)

            For I = 0 To Stats.NumPoints - 1
                XVal = Values(0, I)
                YVal = Values(1, I)
                Stats.XMin = Math.Min(Stats.XMin, XVal)
                Stats.XMax = Math.Max(Stats.XMax, XVal)
                Stats.YMin = Math.Min(Stats.YMin, YVal)
                Stats.YMax = Math.Max(Stats.YMax, YVal)
                Select Case FitType
                    Case enumCurveFit.Power
                        If XVal <= 0 Or YVal <= 0 Then
                            ErrorMsg("Cannot fit logarithmic data to non-positive data", CType(Nothing, Exception))
                            Return False
                        Else
                            XVal = Math.Log(XVal)
                            YVal = Math.Log(YVal)
                        End If
                    Case enumCurveFit.Exponential
                        If YVal <= 0 Then
                            ErrorMsg("Cannot fit logarithmic data to non-positive data", CType(Nothing, Exception))
                            Return False
                        Else
                            YVal = Math.Log(YVal)
                        End If
                    Case enumCurveFit.Linear 'no data change
                    Case enumCurveFit.OneToOne 'no data change
                End Select
                XSum += XVal
                XSqr += XVal ^ 2
                YSum += YVal
                YSqr += YVal ^ 2
                XYSum += XVal * YVal
                ' The error sums treat X as the prediction of Y, compared directly and in log
                ' space for Power and Exponential.
                AbsErrSum += Math.Abs(YVal - XVal)
                ErrSqrSum += (YVal - XVal) ^ 2
                ' Pumps the message loop on each point, so UI events can run in the middle of the
                ' calculation.
                Application.DoEvents()
            Next I

            Stats.MeanAbsError = AbsErrSum / Stats.NumPoints
            Stats.RMSError = Math.Sqrt(ErrSqrSum / Stats.NumPoints)
            Stats.NormRMSError = Stats.RMSError / Math.Sqrt(XYSum / Stats.NumPoints)
            ' Needs at least two points and nonzero raw spread in both X and Y. Constant X would
            ' make the slope denominator zero.
            If Stats.NumPoints > 1 And Stats.YMax - Stats.YMin > 0 And Stats.XMax - Stats.XMin > 0 Then
                ' Uses the normal equations for slope and intercept. For example, the points
                ' (1,2), (2,4), (3,6) give slope (28 − 24)/(14 − 12) = 2 and intercept (12 −
                ' 2·6)/3 = 0.
                Stats.Slope = (XYSum - (XSum * YSum / Stats.NumPoints)) / (XSqr - (XSum ^ 2 / Stats.NumPoints))
                Stats.Intercept = (YSum - Stats.Slope * XSum) / Stats.NumPoints
                'compute correlation coeff and index of agreement
                Dim meanX As Double = XSum / Stats.NumPoints 'mean of X
                Dim meanY As Double = YSum / Stats.NumPoints 'mean of Y
                ' Reuses these accumulators for sums of deviations from the mean. The second pass
                ' repeats the same transform, and the first pass already rejected non-positive log
                ' inputs.
                XSqr = 0
                YSqr = 0
                XYSum = 0
                For I = 0 To Stats.NumPoints - 1
                    XVal = Values(0, I)
                    YVal = Values(1, I)
                    Select Case FitType
                        Case enumCurveFit.Power
                            XVal = Math.Log(XVal)
                            YVal = Math.Log(YVal)
                        Case enumCurveFit.Exponential
                            YVal = Math.Log(YVal)
                        Case enumCurveFit.Linear 'no data change
                        Case enumCurveFit.OneToOne 'no data change
                    End Select
                    Xdev = XVal - meanX
                    Ydev = YVal - meanY
                    XSqr += Xdev ^ 2
                    YSqr += Ydev ^ 2
                    XYSum += Xdev * Ydev
                    'this code is for computing the index of agreement
                    '(based on the formula in 1981 Willmott article
                    ' amounts to normalizing all errors by the magnitude
                    'of the respective x and y devs from the mean
                    XMeanSqrErrAdjSum += (Math.Abs(XVal - meanY) + Math.Abs(YVal - meanY)) ^ 2
                Next I
                ' Computes Pearson's r from the centered sums. Abs reports a negative correlation
                ' by its magnitude.
                Stats.CorrCoef = Math.Abs(XYSum / Math.Sqrt(XSqr * YSqr))
                ' ErrSqrSum still holds the squared X-versus-Y errors from the first pass.
                Stats.IndexOfAgreement = 1 - ErrSqrSum / XMeanSqrErrAdjSum
                Return True
            Else
                ' Marks the regression measures as unavailable, while the error measures above
                ' stay filled.
                Stats.Slope = Double.NaN
                Stats.Intercept = Double.NaN
                Stats.CorrCoef = Double.NaN
                Stats.IndexOfAgreement = Double.NaN
                Return False
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a frequency factor. With Skew 0 it is simply z. For example, Prob 0.5 with Skew 0.6
    ''' gives 2/0.6·(0.99³ − 1) ≈ −0.099.
    ''' </summary>
    Friend Function LP3(ByVal Prob As Double, ByVal Skew As Double) As Double
        'this function is based solely on a hydrologic-based approximation
        'to the Pearson distribution - see Maidment, HOE, Table 8.2.1
        Try
            Dim z As Double
            z = NormalInv(Prob)
            If Skew = 0 Then
                LP3 = z
            Else
                LP3 = 2 / Skew * ((1 + Skew * z / 6 - Skew ^ 2 / 36) ^ 3) - 2 / Skew
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses Φ(z) = 0.5(1 + erf(|z|/√2)), with Φ(−z) = 1 − Φ(z) for negative z. For example, z = 1
    ''' gives about 0.8413.
    ''' </summary>
    Friend Function Normal(ByVal z As Double) As Double
        Try
            If z < 0 Then
                Normal = 1 - 0.5 * (1 + ERF((Math.Abs(z)) * Math.Sqrt(0.5)))
            Else
                Normal = 0.5 * (1 + ERF((Math.Abs(z)) * Math.Sqrt(0.5)))
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    Friend Function NormalInv(ByVal Prob As Double) As Double
        'the following is based on an approximation in Numerical Recipes in C (2nd edition, 1992, page 320
        Dim u As Double, v As Double
        Try
            If (Prob <= 0) Or (Prob >= 1) Then
                ' Assigning Nothing to a Double yields 0, so out-of-range probabilities return the
                ' same value as the median.
                NormalInv = Nothing
            ElseIf Prob = 0.5 Then
                NormalInv = 0
            Else
                If Prob < 0.5 Then
                    ' Takes u from the smaller tail. The rational expression gives a negative
                    ' magnitude, and its sign is flipped for probabilities above 0.5.
                    u = -Math.Log(2 * Prob)
                Else
                    u = -Math.Log(2 * (1 - Prob))
                End If
                v = -Math.Sqrt(u * u * ((4 * u + 100) * u + 205) / (((2 * u + 56) * u + 192) * u + 131))
                If Prob > 0.5 Then v = -v
                NormalInv = v
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    ''' <summary>
    ''' For |X| &lt; 3.5 it sums the series 2/√π·X·e^(−X²)·Σ(2X²)^n/(1·3·…·(2n+1)). Beyond that it
    ''' uses the asymptotic upper-tail expansion with 12 fixed terms and restores the sign for
    ''' negative X.
    ''' </summary>
    Public Function ERF(ByVal X As Double) As Double
        'Based on Handbook of Mathematical Functions, Abramowitz
        Const MAX_ITERATIONS As Integer = 50, THRESH As Double = 1.0E-11
        Dim XSQR As Double = X * X
        Dim Denominator As Double, NextTerm As Double, ResultSum As Double
        Dim CoefLeadingNumerator As Double
        Dim UpperTail As Double
        Dim I As Short

        If Math.Abs(X) < 3.5 Then
            ResultSum = 1.0#
            NextTerm = 1.0#
            For I = 1 To MAX_ITERATIONS
                NextTerm = NextTerm * XSQR / (I + 0.5)
                ResultSum = ResultSum + NextTerm
                ' Stops once a term is negligible relative to the running sum, or after 50 terms.
                If Math.Abs(NextTerm) <= Math.Abs(ResultSum) * THRESH Then Exit For
            Next
            CoefLeadingNumerator = 2.0# / Math.Sqrt(Math.PI) * X * Math.Exp(-XSQR)
            ERF = CoefLeadingNumerator * ResultSum
        Else
            ResultSum = 1.0#
            NextTerm = 1.0#
            For I = 1 To 12
                NextTerm = -NextTerm * (I - 0.5) / XSQR
                ResultSum = ResultSum + NextTerm
            Next
            Denominator = Math.Abs(X) * Math.Sqrt(Math.PI)
            UpperTail = Math.Exp(-XSQR) / Denominator * ResultSum
            ERF = 1.0# - UpperTail
            ' The tail formula uses |X|, so odd symmetry supplies the negative result.
            If X < 0.0# Then
                ERF = -ERF
            End If
        End If
    End Function

    ''' <summary>
    ''' Computes the upper tail as φ(|Z|)·poly(t) with t = 1/(1 + 0.2316419|Z|), returning 1 − tail
    ''' for positive Z and the tail otherwise. For example, Z = 0 gives t = 1, coefficient sum ≈
    ''' 1.2533, and 0.3989·1.2533 ≈ 0.5.
    ''' </summary>
    Public Function Normal_Cumulative(ByVal Z As Double) As Double
        'Based on Handbook of Mathematical Functions, Abramowitz
        Dim B1 As Double = 0.319381530
        Dim B2 As Double = -0.356563781
        Dim B3 As Double = 1.781477937
        Dim B4 As Double = -1.821255978
        Dim B5 As Double = 1.330274429
        Dim P As Double
        Dim ZZ As Double
        Dim Term As Double
        Try
            ZZ = 1.0# / (1.0# + 0.2316419 * Math.Abs(Z))
            Term = Normal_density(Math.Abs(Z)) * _
                    (B1 * ZZ +
                    B2 * (ZZ ^ 2) +
                    B3 * (ZZ ^ 3) +
                    B4 * (ZZ ^ 4) +
                    B5 * (ZZ ^ 5))
            If Z > 0 Then
                P = 1.0 - Term
            Else
                P = Term
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        ' P stays at its default 0 if the calculation throws.
        Return P
    End Function

    ''' <summary>
    ''' Standard normal density, for example 1/√(2π) ≈ 0.3989 at Z = 0.
    ''' </summary>
    Public Function Normal_density(ByVal Z As Double) As Double
        Try
            Normal_density = Math.Exp(-(Z * Z) / 2.0#) / Math.Sqrt(2.0# * Math.PI)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

End Module
