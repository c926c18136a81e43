''' <summary>
''' Module members the distance-protection window (RelayCharacteristic) uses: complex arithmetic
''' for impedances and earth-fault factors.
''' </summary>
Partial Module PublicDeclarations

#Region "ComplexNumber"
    ''' <summary>A complex number Real + Imaginary i, as the impedance calculations use it.</summary>
    Public Structure ComplexNumber
        Public Real As Double
        Public Imaginary As Double

        Public Sub New(ByVal Real As Double, ByVal Imaginary As Double)
            Me.Real = Real
            Me.Imaginary = Imaginary
        End Sub

        Public Shared Operator +(ByVal a As ComplexNumber, ByVal b As ComplexNumber) As ComplexNumber
            Return New ComplexNumber(a.Real + b.Real, a.Imaginary + b.Imaginary)
        End Operator

        Public Shared Operator -(ByVal a As ComplexNumber, ByVal b As ComplexNumber) As ComplexNumber
            Return New ComplexNumber(a.Real - b.Real, a.Imaginary - b.Imaginary)
        End Operator

        ''' <summary>
        ''' The product follows (a+bi)(c+di) = (ac−bd) + (ad+bc)i, so (3+4i)(1+2i) gives (3−8) +
        ''' (6+4)i = −5+10i.
        ''' </summary>
        Public Shared Operator *(ByVal a As ComplexNumber, ByVal b As ComplexNumber) As ComplexNumber
            Return New ComplexNumber(a.Real * b.Real - a.Imaginary * b.Imaginary, a.Real * b.Imaginary + a.Imaginary * b.Real)
        End Operator

        ''' <summary>
        ''' Division multiplies by the conjugate of b and divides by its squared magnitude d; for
        ''' (−5+10i)/(1+2i), d = 5, the real part is (−5+20)/5 = 3 and the imaginary part is
        ''' (10+10)/5 = 4, giving 3+4i.
        ''' </summary>
        Public Shared Operator /(ByVal a As ComplexNumber, ByVal b As ComplexNumber) As ComplexNumber
            ' When b is 0, d is 0 and the Double division yields infinity or NaN rather than
            ' raising an exception.
            Dim d As Double = b.Real * b.Real + b.Imaginary * b.Imaginary
            Return New ComplexNumber((a.Real * b.Real + a.Imaginary * b.Imaginary) / d, (a.Imaginary * b.Real - a.Real * b.Imaginary) / d)
        End Operator

        ''' <summary>"3+4i", "5-2i".</summary>
        Public Overrides Function ToString() As String
            ' The sign comes from Imaginary and the magnitude is printed with Abs, so a "-" is
            ' never doubled; a zero imaginary part prints as "+0i".
            Return Real.ToString() & IIf(Imaginary < 0, "-", "+") & Math.Abs(Imaginary).ToString() & "i"
        End Function
    End Structure
#End Region

End Module
