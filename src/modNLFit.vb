Option Explicit On
Option Strict On
Option Compare Binary

Module modNLFit
  'KEYWORDS
  '  NON LINEAR LEAST SQUARES CURVE FIT
  '     FUNCTION MINIMIZATION
  '     LEVENBERG - MARQUARDT
  '     MARQUARDT
  '                         DESCRIPTION
  'MARQFIT IS A GENERAL PURPOSE MARQUARDT NON-LINEAR FIT PROGRAM.
  'THIS PROGRAM FITS M PAIRS OF DEPENDENT AND INDEPENDENT
  'VARIABLES USING A USER PROVIDED FUNCTION HAVING  N PARAMETERS WITH
  'M GREATER THAN N AND WHICH EVALUATES THE DEPENDENT VARIABLE FROM A
  'GIVEN INDEPENDENT VARIABLE AND PARAMETER SET. IT COMPUTES COVARIANCE
  'BETWEEN PARAMETERS AND ESTIMATES OF PRECISION OF FIT.  IT ALSO 
  'PROVIDES AN ITERATIVE TECHNIQUE TO REFINE THE PARAMETER ESTIMATES.
  'WRITTEN ORIGINALLY IN FORTRAN FOR WORD ORIENTED MACHINES, THIS 
  'CONVERSION TO VISUAL BASIC FOR THE PC ADOPTS DOUBLE PRECISION 
  'ARITHMETIC.
  '
  'ARGUMENTS:
  '
  '   N       INTEGER  NUMBER OF PARAMETERS (.GT. 0)
  '   M       INTEGER  NUMBER OF X-Y POINTS IN DATA SET (.GT. N)
  '   x       DOUBLE   ARRAY OF INDEPENDENT VARIABLES
  '   y       DOUBLE   ARRAY OF DEPENDENT VARIABLES
  '   Pi      DOUBLE   ARRAY OF INITIAL CONDITIONS
  '   PU      DOUBLE   ARRAY OF UPPER BOUNDS ON P
  '   PL      DOUBLE   ARRAY OF LOW BOUNDS ON P
  '   POPT    DOUBLE   ARRAY OF OPTIMIZED P VALUES
  '   SDev    DOUBLE   ARRAY OF STANDARD DEVIATIONS
  '   NITER   INTEGER  NUMBER OF ITERATIONS PERFORMED
  '
  'REFERENCES
  ' DRAPER, NORMAN & H. SMITH (1966), APPLIED REGRESSION ANALYSIS,
  '  NEW YORK, JOHN WILEY (P 225-268)
  '
  Friend SineCurvePeriod As Integer
  Friend MaxIterations As Integer = 100

  'parameters of the sine curve used by USERFUNC
  Private aa As Double
  Private ab As Double
  Private ac As Double
  Private ad As Double
  Private FitPeriod As Double

  ''' <summary>
  ''' Fits Value against Date_Time to Y = mean + amplitude * sin(2*Pi/Period * T + phase). CM, CA,
  ''' CC, StdDev and Description are set only on success. A warning or a caught exception returns
  ''' False and leaves them unchanged.
  ''' </summary>
  Friend Function ComputeSineCurve(ByRef Date_Time() As Double, _
                                   ByVal Value() As Double, _
                                   ByRef CM As Double, _
                                   ByRef CA As Double, _
                                   ByRef CC As Double, _
                                   ByRef Period As Double, _
                                   ByRef StdDev As Double, _
                                   ByRef Description As String) As Boolean

    Dim M As Integer
    Dim NITER As Integer
    Dim SumX, SumY As Double

    'NOTE: FUNCTION SUPPLIED BY USER
    '   M IS THE NUMBER OF POINTS
    '   N IS THE NUMBER OF PARAMETERS

    Dim X As Double
    Dim Date_TimeNew() As Double
    Dim ValueNew() As Double
    Dim MinY As Double = Double.MaxValue
    Dim MaxY As Double = Double.MinValue
    Dim IDX As Integer

    Dim P(3) As Double
    Dim PU(3) As Double
    Dim PL(3) As Double
    Dim PSTAR(3) As Double
    Dim G(3) As Double

    Try
      M = 0    'clear initially
      ' The arrays are one element longer and index 0 is unused, because the fit routines number
      ' points 1..M and parameters 1..N.
      ReDim Date_TimeNew(Date_Time.Length)
      ReDim ValueNew(Value.Length)

      ' With no points the search ends after one iteration, so one of the warnings below fires and
      ' False is returned.
      M = Date_Time.Length
      For IDX = 1 To M
        Date_TimeNew(IDX) = Date_Time(IDX - 1)
        ValueNew(IDX) = Value(IDX - 1)
        MinY = Math.Min(MinY, ValueNew(IDX))
        MaxY = Math.Max(MaxY, ValueNew(IDX))
      Next

      'Seed with initial values for the mean, amplitude and phase angle.
      'These represent seeds for the Mean (p1), Amplitude (p2) and
      'Phase angle (p3)
      ' 
      P(1) = (MinY + MaxY) / 2.0
      ' The mean is kept inside the data range. If every value is equal, PL(1) = PU(1), so no
      ' trial step passes the strict bound test and the fit is reported as failed.
      PL(1) = MinY
      PU(1) = MaxY

      ' This seed equals PU(2). Only trial points are bound-tested, so any accepted amplitude lies
      ' strictly below half the range.
      P(2) = (MaxY - MinY) / 2.0
      PL(2) = 0
      PU(2) = CDbl((MaxY - MinY) / 2)

      P(3) = CDbl(Math.PI)
      PL(3) = 0
      PU(3) = CDbl(2 * Math.PI)

      ' The fit and the residuals below both use the Double Period. SineCurvePeriod keeps the
      ' rounded value.
      SineCurvePeriod = CInt(Period)
      FitPeriod = Period
      NLFIT(3, M, Date_TimeNew, ValueNew, P, PU, PL, PSTAR, G, NITER)

      Dim RecommendMsg As String

      RecommendMsg = "\n\nTry the following approaches to achieve " & _
      "an acceptable curve fit:\n\n" & _
      "\t\b" & _
      " Adjust or delete outlier data points\n" & _
      "\t\b" & _
      " Try a different curve fit (fewer parameters are easier to fit)\n" & _
      "\t\b" & _
      " Adjust your seed, minimum and maximum values.\n" & _
      "\t\b" & _
      " Try to get a good starting 'eye-ball' fit before recalculating."


      ' Reaching the cap counts as failure even if the last step still improved the fit.
      If NITER = MaxIterations Then
        MessageBox.Show( _
        StringFormat("The non-linear curve-fit algorithm " & _
         "was unable to converge on a solution in the " & _
         "maximum number of iterations ({0}).{1}", _
         MaxIterations, RecommendMsg), _
         "Non-Linear Curve Fit Non-Convergence Error", _
         MessageBoxButtons.OK, _
         MessageBoxIcon.Warning)
        Return False
      End If

      ' A parameter within 0.0001 of either bound counts as pinned to it.
      Dim LowExists As Boolean = False
      For IDX = 1 To 3
        If Math.Abs(PSTAR(IDX) - PL(IDX)) < 0.0001 Or _
         Math.Abs(PSTAR(IDX) - PU(IDX)) < 0.0001 Then
          LowExists = True
        End If
      Next

      ' NITER = 1 means the loop stopped after its first pass, either because no step was accepted
      ' or because the first step already met the convergence test.
      If LowExists Or NITER = 1 Then
        MessageBox.Show( _
        StringFormat("The non-linear curve-fit algorithm " & _
           "stopped after {0} iterations with one or more parameters " & _
           "set to the minimum or maximum allowable value, indicating " & _
           "that an acceptable solution could not be found.{1}", _
           NITER, _
           RecommendMsg), _
           "Non-Linear Curve Fit Non-Convergence Error", _
           MessageBoxButtons.OK, _
           MessageBoxIcon.Warning)
        Return False
      End If

      SumY = 0.0
      SumX = 0.0
      For IDX = 1 To M
        X = PSTAR(1) + PSTAR(2) * Math.Sin(2 * Math.PI / Period _
                 * Date_TimeNew(IDX) + PSTAR(3)) - ValueNew(IDX)
        SumY += X
        SumX += X * X
      Next

      ' This is the sample standard deviation of the residuals. For example, residuals 1, -1, 0
      ' give sqrt((3*2 - 0) / (3*2)) = 1.
      StdDev = System.Math.Sqrt(((M * SumX) - (SumY * SumY)) / (M * (M - 1.0)))
      ' G holds NLFIT's parameter deviations. It stays 0 when the final matrix was singular or M
      ' <= 3.
      Description = String.Format("Iterations: {0}\n" & _
         "No. of points: {1}\n" & _
         "Period: {2}\n" & _
         "Mean = {3:N4}\n" & _
         "Amplitude = {4:N4}\n" & _
         "Phase Angle = {5:N4}\n" & _
         "Std Dev Mean = {6:N4}\n" & _
         "Std Dev Amp. = {7:N4}\n" & _
         "Std Dev Phase = {8:N4}\n" & _
         "Std Dev Residuals = {9:N4}", _
      NITER, M, Period, PSTAR(1), PSTAR(2), PSTAR(3), _
        G(1), G(2), G(3), StdDev)

      MessageBox.Show( _
      StringFormat( _
        String.Format("Form of the equation is:\n\n" & _
                   "\tY = M + A * sin(2*Pi/{0} * T + C)\n\n" & _
                   "where:\t" & _
                    "M = mean value\n" & _
                    "\tA = amplitude\n" & _
                    "\tC = phase angle\n" & _
                    "\tY = predicted value\n" & _
                    "\tT = Julian date (1/1/1900 00:00 = 1.00).\n" & _
                    "\n" & _
                    "Results of non-linear solution fit:\n\n{1}", _
                   Period, Description), _
        New Object() {}), _
      "Fit Sine Curve Results", _
      MessageBoxButtons.OK, _
      MessageBoxIcon.Information)

      CM = PSTAR(1)
      CA = PSTAR(2)
      CC = PSTAR(3)


      Return (True)

    Catch ex As Exception
      ' Any exception is reported and the fit returns False.
      ErrorMsg("", ex)
      Return (False)
    End Try
  End Function

  ''' <summary>
  ''' Model for point k: p(1) + p(2) * sin(2*Pi/FitPeriod * x(k) + p(3)).
  ''' </summary>
  Private Sub USERFUNC(ByRef k As Integer, ByRef x() As Double, _
                           ByRef p() As Double, ByRef Y As Double)
    ad = p(1)
    ab = p(2)
    aa = p(3)
    ac = 2 * Math.PI / FitPeriod
    '				SINE CURVE
    Y = ad + ab * CDbl(Math.Sin(ac * x(k) + aa))
  End Sub

  ''' <summary>
  ''' Rotates pairs of columns of BMATRIX until they are mutually orthogonal. The column norms
  ''' become the eigenvalues in EMATRIX, and the normalised columns become the eigenvectors.
  ''' </summary>
  Public Sub DECOMPOSE(ByRef N As Integer, _
                            ByRef EMATRIX() As Double, _
                            ByRef BMATRIX(,) As Double)

    Dim a, sin, cos, cotan, tang, H2, ABSCOT, A1, A2, Temp, SINROT, COSROT As Double
    Dim I As Double
    Dim K, j As Integer

    '
    'MATRIX DECOMPOSITION INTO EIGENVALUES AND INVERSE BMATRIX
    'GIVEN CORRELATION MATRIX CMATRIX.
    'NOTE: ADDED TEST FOR VERY SMALL OFF DIAGONAL ELEMENT

    Const Zed As Double = 0.00000001
    Const ITMAX As Integer = 10

    Dim NN As Integer
    Dim MM As Integer
    Dim N0 As Integer

    NN = 0
    ' N0 is the number of column pairs, which is 3 for N = 3.
    N0 = CInt(((N * (N - 1)) / 2))
    MM = N0
    ' MM counts pairs skipped since the last rotation. Sweeps stop once it reaches 0 at the end of
    ' a sweep, or after ITMAX sweeps.
    Do
      NN = NN + 1
      For j = 1 To N - 1
        For I = j + 1 To N
          a = 0
          cotan = 0
          tang = 0
          For K = 1 To N
            A1 = BMATRIX(K, j)
            A2 = BMATRIX(K, CInt(I))
            a = a + A1 * A2
            cotan = cotan + A1 * A1
            tang = tang + A2 * A2
          Next
          ' sin is the product of the two column norms, so cos below is the absolute cosine of the
          ' angle between the columns.
          sin = Math.Sqrt(tang * cotan)
          'IF OFF-DIAG ELEMENT IS VERY SMALL THEN SKIP THE ROTATION
          '
          If sin > 0 Then
            cos = System.Math.Abs(a / sin)
          Else
            cos = 0
          End If
          ' a is doubled so that a / H2 is tan of twice the rotation angle.
          a = a + a
          '
          '1 ROTATION FOR MATRIX DECOMPOSITION
          '
          H2 = cotan - tang
          ' Orthogonal pairs are still rotated when the later column is longer. That swaps them,
          ' which is what orders the norms in descending order.
          If cos > Zed Or H2 < 0 Then
            ' Entering requires a <> 0 or H2 < 0, so one of them is nonzero. Dividing by the
            ' larger magnitude keeps ABSCOT <= 1 and avoids 0/0.
            If Math.Abs(H2) >= Math.Abs(a) Then
              ABSCOT = System.Math.Abs(a / H2)
              COSROT = 1 / System.Math.Sqrt(1 + (ABSCOT * ABSCOT))
              SINROT = ABSCOT * COSROT
            Else
              ABSCOT = System.Math.Abs(H2 / a)
              SINROT = 1 / System.Math.Sqrt(1 + (ABSCOT * ABSCOT))
              COSROT = SINROT * ABSCOT
            End If
            ' Half-angle step: this converts the cosine and sine of the double angle into those of
            ' the rotation angle.
            COSROT = System.Math.Sqrt((1 + COSROT) / 2)
            SINROT = SINROT / (COSROT + COSROT)
            If H2 < 0 Then
              'THIS SECTION CHANGES THE SIGN
              Temp = COSROT
              COSROT = SINROT
              SINROT = Temp
            End If
            If a < 0 Then
              SINROT = -SINROT
            End If
            '
            '2  THE EIGENVALUES OF MATRIX EMATRIX ARE LABELED IN DESCENDING ORDER
            '   THE CORRESPONDING EIGENVECTORS ARE IN THE MATRIX BMATRIX
            '
            For K = 1 To N
              Temp = BMATRIX(K, j)
              BMATRIX(K, j) = (BMATRIX(K, CInt(I)) * SINROT) + (Temp * COSROT)
              BMATRIX(K, CInt(I)) = (BMATRIX(K, CInt(I)) * COSROT) - (Temp * SINROT)
            Next

            MM = N0
          Else
            'THIS SECTION DECREASES THE COUNT OF REMAINING ROTATIONS
            MM = MM - 1
          End If
        Next
      Next
    Loop Until MM <= 0 Or NN = ITMAX

    '3 EIGENVALUES ARE PLACED IN EMATRIX

    For j = 1 To N
      ' For the symmetric positive semidefinite correlation matrix, each column norm equals an
      ' eigenvalue.
      EMATRIX(j) = 0.0#
      For K = 1 To N
        EMATRIX(j) = CDbl(EMATRIX(j) + (BMATRIX(K, j) * BMATRIX(K, j)))
      Next
      EMATRIX(j) = CDbl(System.Math.Sqrt(EMATRIX(j)))
    Next

    '4 FINAL CALCULATION OF EIGENVECTORS IN BMATRIX

    For j = 1 To N
      ' A zero column is left as is to avoid dividing by zero.
      If EMATRIX(j) <> 0 Then
        For K = 1 To N
          BMATRIX(K, j) = BMATRIX(K, j) / EMATRIX(j)
        Next
      End If
    Next
  End Sub

  ''' <summary>
  ''' Rebuilds the normal equations at p. The eigen decomposition is made only when FILL found no
  ''' zero column.
  ''' </summary>
  Public Sub EXPLORE(ByRef N As Integer, _
                     ByRef M As Integer, _
                     ByRef x() As Double, _
                     ByRef y() As Double, _
                     ByRef p() As Double, _
                     ByRef GMATRIX() As Double, _
                     ByRef d() As Double, _
                     ByRef XINFO(,) As Double, _
                     ByRef EMATRIX() As Double, _
                     ByRef CMATRIX(,) As Double, _
                     ByRef BMATRIX(,) As Double, _
                     ByRef IRESP As Integer)

    FILL(N, M, x, y, p, GMATRIX, d, XINFO, IRESP)
    Dim I As Integer
    Dim j As Integer
    '
    If IRESP <> 0 Then
      For I = 1 To N
        For j = I To N
          ' Scaling by d gives CMATRIX a unit diagonal.
          CMATRIX(I, j) = CDbl(XINFO(I, j) / d(I) / d(j))
          CMATRIX(j, I) = CMATRIX(I, j)
        Next
      Next
      '
      For I = 1 To N
        For j = 1 To N
          ' DECOMPOSE overwrites its input, so it works on a copy.
          BMATRIX(I, j) = CMATRIX(I, j)
        Next
      Next
      '
      'output: BMATRIX, EMATRIX         input: BMATRIX, N
      DECOMPOSE(N, EMATRIX, BMATRIX)
    End If
  End Sub

  ''' <summary>
  ''' Builds XINFO = J'J (J = partial derivatives per point) and GMATRIX = J' * residual. d holds
  ''' the column norms of J.
  ''' </summary>
  Public Sub FILL(ByRef N As Integer, _
                  ByRef M As Integer, _
                  ByRef x() As Double, _
                  ByRef y1() As Double, _
                  ByRef p() As Double, _
                  ByRef GMATRIX() As Double, _
                  ByRef d() As Double, _
                  ByRef XINFO(,) As Double, _
                  ByRef IRESP As Integer)
    '
    'sets up correlation matrix
    '
    'GMATRIX 1-D ARRAY OF FUNCTIONS
    Dim DEL As Double
    Dim Y As Double
    '
    'INITIALIZE MATRICES TO ZERO
    'PARTIAL DERIVATIVES IN workmatrix
    '
    Dim workmatrix() As Double
    '
    Dim I As Integer
    Dim j As Integer
    Dim K As Integer
    '
    ReDim workmatrix(M)
    IRESP = 1
    '
    For I = 1 To N
      For j = I To N
        XINFO(I, j) = 0
      Next
      GMATRIX(I) = 0
    Next
    'GET PARTIAL DERIVATIVES
    '
    For K = 1 To M
      PARDIF(N, K, x, p, workmatrix)
      USERFUNC(K, x, p, Y)
      ' The residual is model minus data, which is why FIND subtracts the step.
      DEL = CDbl(Y - y1(K))
      '
      For I = 1 To N
        For j = I To N
          XINFO(I, j) = XINFO(I, j) + (workmatrix(I) * workmatrix(j))
        Next
        GMATRIX(I) = GMATRIX(I) + (workmatrix(I) * DEL)
      Next
    Next
    'NOW NORMALIZE X START IN D-VECTOR
    '
    For I = 1 To N
      ' A zero norm means the parameter changes no point, so the matrix is singular.
      d(I) = CDbl(System.Math.Sqrt(XINFO(I, I)))
      If d(I) = 0 Then
        IRESP = 0
      End If
      For j = 1 To I - 1
        XINFO(I, j) = XINFO(j, I)
      Next
    Next
    Array.Clear(workmatrix, 0, workmatrix.Length)
  End Sub

  ''' <summary>
  ''' Forms XINV = inverse of the scaled matrix with XMY added to each eigenvalue, and the trial
  ''' parameters P1 = p - XINV * GMATRIX.
  ''' </summary>
  Public Sub FIND(ByRef N As Integer, _
                  ByRef EMATRIX() As Double, _
                  ByRef BMATRIX(,) As Double, _
                  ByRef d() As Double, _
                  ByRef XINV(,) As Double, _
                  ByRef GMATRIX() As Double, _
                  ByRef p() As Double, _
                  ByRef P1() As Double, _
                  ByRef XMY As Double)

    ' INVERTS MATRIX USING EIGENVALUES
    'XINVERSE IS INVERSE OF CORRELATION MATRIX
    Dim I As Integer
    Dim j As Integer
    Dim K As Integer
    Dim SUM As Double


    For I = 1 To N
      For j = I To N
        SUM = 0.0#
        For K = 1 To N
          ' Terms count when XMY > 0, or when XMY = 0 and the eigenvalue exceeds 1e-6. A negative
          ' XMY gives a zero inverse and P1 = p.
          If XMY > 0.0# Or (XMY = 0.0# And EMATRIX(K) > 0.000001) Then
            SUM = CDbl(SUM + (BMATRIX(I, K) * BMATRIX(j, K) / d(I) / d(j) / _
                       (EMATRIX(K) + XMY)))
          End If
        Next
        XINV(I, j) = SUM
        XINV(j, I) = SUM
      Next
    Next
    'UP DATE PARAMETERS
    For I = 1 To N
      SUM = 0.0#
      For j = 1 To N
        SUM = CDbl(SUM - (XINV(I, j) * GMATRIX(j)))
      Next
      P1(I) = p(I) + SUM
    Next
  End Sub

  ''' <summary>
  ''' Damped least-squares search inside the open box (PL, PU). SDev is filled only when the final
  ''' matrix is nonsingular and M &gt; N.
  ''' </summary>
  Public Sub NLFIT(ByRef N As Integer, _
                   ByRef M As Integer, _
                   ByRef x() As Double, _
                   ByRef y() As Double, _
                   ByRef Pi() As Double, _
                   ByRef PU() As Double, _
                   ByRef PL() As Double, _
                   ByRef POPT() As Double, _
                   ByRef SDev() As Double, _
                   ByRef NITER As Integer)

    'NOTE: FUNCTION SUPPLIED BY USER
    '      M IS THE NUMBER OF POINTS
    '      N IS THE NUMBER OF PARAMETERS
    '
    'DEFINE VARIABLES
    Dim SQRIN As Double
    Dim SQRES As Double
    Dim SQRPREV As Double
    Dim IMPROV As Integer
    Dim IG As Integer
    Dim ISIG As Integer
    Dim I As Integer
    Dim IRESP As Integer

    Dim p(N) As Double

    Dim SCRIT As Double
    Dim BMARQ As Double
    Dim BMARQMAX As Double
    Dim ITMAX As Integer

    Dim EMATRIX(N) As Double
    Dim GMATRIX(N) As Double
    Dim PHOLD(N) As Double
    Dim DUMMY(N) As Double
    Dim d(N) As Double


    Dim XINFO(N, N) As Double
    Dim CMATRIX(N, N) As Double
    Dim BMATRIX(N, N) As Double
    Dim XINV(N, N) As Double

    '
    '   ITMAX = MAXIMUM # OF ITERATIONS
    '   SCRIT = ALLOWED INCREASE OF THE SUM OF SQUARES FOR A STEP TO BE ACCEPTED
    '   BMARQ = INITIAL VALUE OF MARQUARDT CONSTANT
    '   BMARQMAX = LARGEST VALUE OF MARQUARDT CONSTANT TRIED
    '   x, y = ARRAY OF POINTS TO FIT
    '   M = # OF X-Y PAIRS
    '   N = # OF PARAMETERS
    '
    'ASSIGN VARIABLES
    ITMAX = MaxIterations
    ' A step is accepted if the sum of squares rises by less than this; for example, 10 may become
    ' anything below 10.0001.
    SCRIT = 0.0001
    BMARQMAX = 1000000.0#
    BMARQ = 0.01
    NITER = 0
    '
    'INITIAL PARAMETERS SETUP
    For I = 1 To N
      p(I) = Pi(I)
      DUMMY(I) = p(I)
    Next I

    'ERROR OF RESIDUALS
    SQUARESUM(M, p, x, y, SQRIN)
    SQRPREV = SQRIN
    '
    Do
      IMPROV = 0
      EXPLORE(N, M, x, y, p, GMATRIX, d, XINFO, EMATRIX, CMATRIX, BMATRIX, IRESP)
      NITER = CInt((NITER + 1))
      'IRESP = 0 MEANS MATRIX WAS SINGULAR
      If IRESP <> 0 Then
        ' Starting at 0.01 and multiplying by 10 after each rejection, at most 9 trials (0.01 to
        ' 1e6) are made before giving up.
        Do While BMARQ <= BMARQMAX And IMPROV = 0
          FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, p, PHOLD, BMARQ)
          'TEST IF P IN BOUNDS
          IG = 1
          For I = 1 To N
            ' A trial on or outside a bound is rejected without evaluating it.
            If PHOLD(I) >= PU(I) Or PHOLD(I) <= PL(I) Then IG = 0
          Next
          If IG = 1 Then
            'GET ERROR
            SQUARESUM(M, PHOLD, x, y, SQRES)
            'TEST IF SUM OF SQUARES OF RESIDUALS WAS LESS
            If SQRES < (SQRIN + SCRIT) Then
              IMPROV = 1
              SQRPREV = SQRIN
              SQRIN = SQRES
              ' Together with the multiplication by 10 below, an accepted step divides BMARQ by 10
              ' overall.
              BMARQ = BMARQ / 100
              For I = 1 To N
                ' DUMMY keeps the previous parameters for the convergence test.
                DUMMY(I) = p(I)
                p(I) = PHOLD(I)
              Next
            End If
          End If
          BMARQ = BMARQ * 10
        Loop
      End If
      SCHECK(N, p, DUMMY, SQRIN, SQRPREV, ISIG)
    Loop Until NITER = ITMAX Or IMPROV = 0 Or ISIG = 0

    ' The matrices were built at the parameters before the last accepted step, so they are rebuilt
    ' at the final p.
    If IMPROV = 1 Then
      EXPLORE(N, M, x, y, p, GMATRIX, d, XINFO, EMATRIX, CMATRIX, BMATRIX, IRESP)
    End If
    'COMPUTE STANDARD DEVIATIONS
    If IRESP <> 0 Then
      ' XINV here is formed without damping, and PHOLD is overwritten.
      FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, p, PHOLD, 0.0#)

      If M > N Then
        For I = 1 To N
          ' SDev(i) = sqrt(XINV(i,i) * SSR / (M - N)).
          SDev(I) = System.Math.Sqrt(XINV(I, I) * SQRIN / CDbl(M - N))
        Next

        SCHECK(N, PHOLD, p, SQRIN, SQRES, ISIG)
      End If
    End If
    For I = 1 To N
      POPT(I) = p(I)
    Next


    Array.Clear(p, 0, p.Length)
    Array.Clear(DUMMY, 0, DUMMY.Length)
    Array.Clear(PHOLD, 0, PHOLD.Length)
    Array.Clear(EMATRIX, 0, EMATRIX.Length)
    Array.Clear(GMATRIX, 0, GMATRIX.Length)
    Array.Clear(d, 0, d.Length)
    Array.Clear(BMATRIX, 0, BMATRIX.Length)
    Array.Clear(XINV, 0, XINV.Length)
    Array.Clear(CMATRIX, 0, CMATRIX.Length)
    Array.Clear(XINFO, 0, XINFO.Length)
  End Sub

  ''' <summary>
  ''' Central differences for point k. The step is 1% of the parameter, or 0.01 when the parameter
  ''' is 0.
  ''' </summary>
  Public Sub PARDIF(ByRef N As Integer, _
                    ByRef k As Integer, _
                    ByRef x() As Double, _
                    ByRef p() As Double, _
                    ByRef DIF() As Double)

    'local arguments to find partial derivatives

    Dim XPLUS As Double
    Dim DEL As Double
    Dim Y1 As Double
    Dim Y2 As Double
    Dim I As Integer
    Dim [CONST] As Double

    Dim PPLUS(N) As Double
    Dim PMINUS(N) As Double
    'SET INITIAL CAL VALUES HERE (RATIO) WHAT CHANGE CAN YOU LIVE WITH
    [CONST] = 0.01

    For I = 1 To N
      PPLUS(I) = p(I)
      PMINUS(I) = p(I)
    Next I
    'FIND PARTIAL DERIVATIVE WITH RESPECT TO EACH OF N PARAMETERS
    For I = 1 To N
      DEL = p(I)
      ' For example, p = 3.1416 gives a step of 0.031416.
      XPLUS = [CONST] * DEL
      '
      If DEL = 0 Then
        XPLUS = [CONST]
      End If
      PPLUS(I) = DEL + XPLUS
      PMINUS(I) = DEL - XPLUS
      'GET FUNCTION VALUE AT POINT K +/-
      USERFUNC(k, x, PPLUS, Y1)
      USERFUNC(k, x, PMINUS, Y2)
      '
      'GET PARTIAL DERIVATIVE AND RESET PARAMETER
      '
      DIF(I) = CDbl(((Y1 - Y2) / 2.0#) / XPLUS)
      ' Only one parameter is perturbed at a time.
      PPLUS(I) = DEL
      PMINUS(I) = DEL
    Next I
    Array.Clear(PPLUS, 0, PPLUS.Length)
    Array.Clear(PMINUS, 0, PMINUS.Length)


  End Sub


  ''' <summary>
  ''' ISIG = 1 while any parameter or the sum of squares still changes by more than CRIT in relative
  ''' terms.
  ''' </summary>
  Public Sub SCHECK(ByRef N As Integer, _
                    ByRef Q1() As Double, _
                    ByRef Q2() As Double, _
                    ByRef FQ1 As Double, _
                    ByRef FQ2 As Double, _
                    ByRef ISIG As Integer)

    'convergence criterion
    Const CRIT As Double = 0.00001

    Dim I As Integer

    ISIG = 0
    For I = 1 To N
      ' Zero parameters are skipped to avoid dividing by zero.
      If Q1(I) <> 0.0# Then
        If Math.Abs((1.0# - ((Q2(I)) / (Q1(I))))) > CRIT Then
          ISIG = 1
        End If
      End If
    Next I
    ' A near-zero previous sum forces convergence and overrides the parameter test.
    If Math.Abs(FQ2) < 0.0000000000000001 Then
      ISIG = 0
    Else
      ' For example, 100 against 100.0005 differs by 5e-6, which counts as converged.
      If Math.Abs(1.0# - (FQ2 / FQ1)) > CRIT Then
        ISIG = 1
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sum of squared residuals over points 1..M.
  ''' </summary>
  Public Sub SQUARESUM(ByRef M As Integer, _
                       ByRef p() As Double, _
                       ByRef x() As Double, _
                       ByRef y1() As Double, _
                       ByRef SQRSUM As Double)

    Dim Y As Double

    'NOTE: FUNCTION SUPPLIED BY USER
    '      M IS THE NUMBER OF POINTS
    SQRSUM = 0.0#
    Dim K As Integer
    For K = 1 To M
      USERFUNC(K, x, p, Y)
      SQRSUM = CDbl(SQRSUM + ((Y - y1(K)) ^ 2))
    Next
  End Sub
End Module
