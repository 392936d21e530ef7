''' <summary>
''' Holds module-wide arrays for the spline data and the registry names used at startup, and
''' provides Processor, which interpolates with a cubic spline through those points. Because
''' mSourceX, mSourceY and mCoef are module fields, every Processor instance shares them, and
''' binding data in one instance replaces it for all. The constructor with arrays or BindXY sets the
''' points and empties mCoef. Execute then computes the second derivatives through SetCoefficient on
''' first use and evaluates the cubic on the interval containing the input.
''' </summary>
Module Variables

    Friend mSourceX() As Double
    Friend mSourceY() As Double
    ''' <summary>
    ''' Second derivative of the spline at each point; an empty array means they still have to be
    ''' computed.
    ''' </summary>
    Friend mCoef() As Double

    Friend regName As String = "ConeColumn"
    Friend keyCoad As String = "XXXX-XXXX-XXXX"
    Friend rightShow As Boolean = False

End Module

Public Structure arcData
    Dim cx As Double
    Dim cy As Double
    Dim sa As Double
    Dim ea As Double
    Dim va As Double
    Dim ra As Double
    Dim mx As Double
    Dim my As Double
    Dim ci As Double
    Dim le As Double
    Dim an As Double
    Dim ve As Integer
    Dim bu As Double
    Dim sx As Double
    Dim sy As Double
    Dim ex As Double
    Dim ey As Double
End Structure

Public Structure pointData
    Dim x As Double
    Dim y As Double
End Structure

Public Class Processor

#Region "プログラム変数"

    ''' <summary>
    ''' A value of 1.0E+30 or more means a natural end, where the second derivative is zero; any
    ''' smaller value is the first derivative at that end.
    ''' </summary>
    Private mLeftBoundary As Double
    Private mRightBoundary As Double

#End Region

#Region "プロパティ"

    Public Property LeftBoundary() As Double
        Get
            Return mLeftBoundary
        End Get
        Set(ByVal Value As Double)
            mLeftBoundary = Value
        End Set
    End Property

    Public Property RightBoundary() As Double
        Get
            Return mRightBoundary
        End Get
        Set(ByVal Value As Double)
            mRightBoundary = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    Public Sub New()
        InitParamaters()
    End Sub

    Public Sub New(ByVal xValue() As Double, ByVal yValue() As Double, Optional ByVal LeftBoundary As Double = 1.0E+30, Optional ByVal RightBoundary As Double = 1.0E+30)

        InitParamaters()

        mSourceX = xValue
        mSourceY = yValue
        ' Emptying the coefficients makes the next Execute recompute them for the new points.
        Array.Resize(mCoef, 0)
        Me.LeftBoundary = LeftBoundary
        Me.RightBoundary = RightBoundary

    End Sub

    Public Sub BindXY(ByVal xValue() As Double, ByVal yValue() As Double)
        mSourceX = xValue
        mSourceY = yValue

        Array.Resize(mCoef, 0)

    End Sub

    Private Sub InitParamaters()
        mLeftBoundary = 1.0E+30
        mRightBoundary = 1.0E+30
    End Sub

#End Region

#Region "スプライン補間"

    ''' <summary>
    ''' Solves the tridiagonal system for the second derivatives: the forward sweep keeps
    ''' elimination factors in mCoef and the reduced right-hand side in work, then back substitution
    ''' turns mCoef into the second derivatives. X values must increase strictly, since equal
    ''' neighbours divide by zero.
    ''' </summary>
    Private Sub SetCoefficient()
        Dim alpha, beta, temp, lambda As Double
        Dim work() As Double
        Dim i As Integer

        ReDim work(mSourceX.Length - 1)

        ReDim mCoef(mSourceX.Length - 1)

        If mLeftBoundary >= 1.0E+30 Then
            mCoef(0) = 0.0#
            work(0) = 0.0#

        Else
            mCoef(0) = -0.5
            work(0) = 3.0# / (mSourceX(1) - mSourceX(0)) _
                      * ((mSourceY(1) - mSourceY(0)) / (mSourceX(1) - mSourceX(0)) - mLeftBoundary)

        End If

        For i = 1 To mSourceX.Length - 1 - 1
            ' Share of the span from x(i-1) to x(i+1) taken by the left interval; x = 0, 1, 3
            ' gives 1/3.
            lambda = (mSourceX(i) - mSourceX(i - 1)) / (mSourceX(i + 1) - mSourceX(i - 1))
            temp = lambda * mCoef(i - 1) + 2.0#

            mCoef(i) = (lambda - 1.0#) / temp
            work(i) = (mSourceY(i + 1) - mSourceY(i)) / (mSourceX(i + 1) - mSourceX(i)) _
                      - (mSourceY(i) - mSourceY(i - 1)) / (mSourceX(i) - mSourceX(i - 1))

            work(i) = (6.0# * work(i) / (mSourceX(i + 1) - mSourceX(i - 1)) - lambda * work(i - 1)) / temp

        Next i

        If mRightBoundary >= 1.0E+30 Then
            beta = 0.0#
            alpha = 0.0#

        Else
            beta = 0.5
            alpha = 3.0# / (mSourceX(mSourceX.Length - 1) - mSourceX(mSourceX.Length - 1 - 1)) * (mRightBoundary _
                                                                                                  - (mSourceY(mSourceX.Length - 1) - mSourceY(
                                                                                                     mSourceX.Length - 1 _
                                                                                                     - 1)) / (mSourceX(
                                                                                                     mSourceX.Length - 1) -
                                                                                                              mSourceX(
                                                                                                    mSourceX.Length - 1 _
                                                                                                     - 1)))

        End If

        ' With a natural end alpha and beta are 0, so the last second derivative is 0.
        mCoef(mSourceX.Length - 1) = (alpha - beta * work(mSourceX.Length - 1 - 1)) _
                                     / (beta * mCoef(mSourceX.Length - 1 - 1) + 1.0#)

        ' Back substitution from the end, each value using the one after it.
        For i = mSourceX.Length - 1 - 1 To 0 Step -1
            mCoef(i) = mCoef(i) * mCoef(i + 1) + work(i)

        Next i

        work = Nothing

    End Sub

    Public Function Execute(ByVal xValue As Double) As Double
        Dim pr, h1, h2, j As Double
        Dim i, k, r As Integer

        If mSourceX.Length > 0 And mSourceY.Length > 0 Then

            If mCoef.Length = 0 Then SetCoefficient()

            r = 0
            k = mSourceX.Length - 1

            ' Binary search leaves r and k adjacent around xValue; for x = 0, 1, 2, 3 and xValue
            ' 1.5, i = 1 sets r = 1, then i = 2 sets k = 2. Inputs outside the range stay on the
            ' first or last interval and are extrapolated.
            While k - r > 1
                i = (k + r) \ 2
                If mSourceX(i) > xValue Then
                    k = i
                Else
                    r = i
                End If
            End While

            h1 = mSourceX(k) - mSourceX(r)
            ' h2 and j weight the two ends and sum to 1; at xValue 1.5 between 1 and 2 both are
            ' 0.5.
            h2 = (mSourceX(k) - xValue) / h1
            j = (xValue - mSourceX(r)) / h1

            pr = h2 * mSourceY(r) + j * mSourceY(k)
            ' The cubic term is zero at the two points, since h2 cubed minus h2 is 0 when h2 is 0
            ' or 1, so the curve passes through the data.
            pr = pr + ((h2 * h2 * h2 - h2) * mCoef(r) + (j * j * j - j) * mCoef(k)) * (h1 * h1) / 6.0#

            Return pr

        Else
            Return 0.0#

        End If

    End Function


#End Region

End Class
