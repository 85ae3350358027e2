''' <summary>
''' Represents a complex number as two public Double fields and does arithmetic by returning a new
''' instance from each operation, so neither operand is changed. Each binary operation also has an
''' overload taking a Double, which is treated as a number with a zero imaginary part. Equality
''' compares both parts exactly. Ordering through CompareTo ranks numbers by modulus only, so 3+4i
''' and 5+0i compare as equal even though Equals says they differ.
''' </summary>
Public Class ComplexNumber
    Implements ICloneable
    Implements IComparable

    Public Real, Imaginary As Double '------------------------------Действительная и Мнимая часть

    Public Sub New(ByVal real As Double, ByVal imaginary As Double)
        Me.Real = real
        Me.Imaginary = imaginary
    End Sub
    Public Function Add(ByVal ComplexNumber As ComplexNumber) As ComplexNumber '-----Сложение
        Return New ComplexNumber(Me.Real + ComplexNumber.Real, Me.Imaginary + ComplexNumber.Imaginary)
    End Function
    Public Function Add(ByVal real As Double) As ComplexNumber '-----Сложение
        Return New ComplexNumber(Me.Real + real, Me.Imaginary)
    End Function
    Public Function Subtract(ByVal ComplexNumber As ComplexNumber) As ComplexNumber '-----------Вычитание
        Return New ComplexNumber(Me.Real - ComplexNumber.Real, Me.Imaginary - ComplexNumber.Imaginary)
    End Function
    Public Function Subtract(ByVal real As Double) As ComplexNumber '-----------Вычитание
        Return New ComplexNumber(Me.Real - real, Me.Imaginary)
    End Function
    Public Function Multiply(ByVal complexNumber As ComplexNumber) As ComplexNumber '----------Умножение
        Dim _re As Double = Real
        Dim _i As Double = Imaginary
        Dim _re2 As Double = complexNumber.Real
        Dim _i2 As Double = complexNumber.Imaginary
        ' Applies (a+bi)(c+di) = (ac−bd) + (ad+bc)i; for example (1+2i)(3+4i) gives (3−8) + (4+6)i
        ' = −5+10i.
        Return New ComplexNumber(_re * _re2 - _i * _i2, _re * _i2 + _i * _re2)
    End Function
    Public Function Multiply(ByVal real As Double) As ComplexNumber '----------Умножение
        Return New ComplexNumber(Me.Real * real, Me.Imaginary * real)
    End Function
    Public Function DivideBy(ByVal complexNumber As ComplexNumber) As ComplexNumber '--------------Деление
        Dim _re As Double = Real '---------------делимое
        Dim _i As Double = Imaginary '------------делимое
        Dim _re2 As Double = complexNumber.Real '--------------делитель 
        Dim _i2 As Double = complexNumber.Imaginary '----делитель	
        Dim _sqmod As Double = _re2 * _re2 + _i2 * _i2 '---Квадрат модуля делителя
        ' Multiplies the dividend by the divisor's conjugate and divides by the squared modulus:
        ' (1+2i)/(3+4i) has _sqmod 25, giving (3+8)/25 = 0.44 and (6−4)/25 = 0.08. A zero divisor
        ' makes _sqmod 0, so the parts become Infinity or NaN instead of raising an exception.
        Return New ComplexNumber((((_re * _re2) + (_i * _i2)) / _sqmod), (((_i * _re2) - (_re * _i2)) / _sqmod))
    End Function
    Public Function DivideBy(ByVal real As Double) As ComplexNumber '--------------Деление
        ' Double division by zero yields Infinity or NaN parts, not an exception.
        Return New ComplexNumber(Me.Real / real, Me.Imaginary / real)
    End Function
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If Not TypeOf obj Is ComplexNumber Then
            Return False
        End If
        Dim complexNumber As ComplexNumber = DirectCast(obj, ComplexNumber)
        ' Exact Double comparison, so parts that differ by rounding are unequal and a NaN part
        ' never equals anything; And evaluates both comparisons.
        Return Me.Real = complexNumber.Real And Me.Imaginary = complexNumber.Imaginary
    End Function
    Public Shared Overloads Function Equals(ByVal objA As Object, ByVal objB As Object) As Boolean '--------Проверка на равентсво
        ' Returns False when either argument is Nothing or another type, including when both are
        ' Nothing.
        If Not TypeOf objA Is ComplexNumber Or Not TypeOf objB Is ComplexNumber Then
            Return False
        End If
        Dim complexNumberA As ComplexNumber = DirectCast(objA, ComplexNumber)
        Dim complexNumberB As ComplexNumber = DirectCast(objB, ComplexNumber)
        Return complexNumberA.Real = complexNumberB.Real And complexNumberA.Imaginary = complexNumberB.Imaginary
    End Function
    Public Function GetModulusO() As Double '-------------------------------------------------------Модуль
        ' For 3+4i this is sqrt(9+16) = 5.
        Return Math.Sqrt(Math.Pow(Real, 2.0) + Math.Pow(Imaginary, 2.0))
    End Function
    Public Function GetHodulusSquaredO() As Double '------------------------------------------------Квадрат Модуля
        Return Math.Pow(Real, 2.0) + Math.Pow(Imaginary, 2.0)
    End Function
    Public Function GetArgument() As Double '-------------------------------------------------------Агрумент
        ' Atan2 takes the imaginary part first and returns radians in the range −π to π; 0−1i
        ' gives −π/2.
        Return Math.Atan2(Imaginary, Real)
    End Function
    Public Function GetConjugateO() As ComplexNumber '----------------------------------------------Сопряженное число
        Return New ComplexNumber(Real, -Imaginary)
    End Function
   
    Public Overrides Function ToString() As String
        ' Produces text such as "3, 4i", or "3, -4i" for a negative imaginary part, with each
        ' number formatted by the current culture.
        Return Me.Real.ToString() & ", " & Me.Imaginary.ToString() & "i"
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Return New ComplexNumber(Me.Real, Me.Imaginary)
    End Function
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If Not TypeOf obj Is ComplexNumber Then
            ' Any non-ComplexNumber, including Nothing, is reported as equal in order.
            Return 0
        End If
        Dim complexNumber As ComplexNumber = DirectCast(obj, ComplexNumber)
        ' Compares magnitudes only, so −5 and 3+4i sort as equal.
        Return Me.GetModulusO().CompareTo(complexNumber.GetModulusO())
    End Function
End Class
