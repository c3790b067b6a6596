Option Strict Off
Option Explicit On
''' <summary>
''' One recreational entry, either an activity (type 0) or a producer (type 1). Each calculation
''' stores one scalar for the current step. Values from earlier steps are passed in by the caller.
''' </summary>
Public Class cRecreation

    Private mRecreType As Short
    Private midActivity As String
    Private midProducer As String
    ''' <summary>
    ''' Names ignore case, so my_t and m_Y_t differ only by an underscore. my_t is y(T) from the
    ''' equilibrium, while m_Y_t is Y(T) = Y1 + Y2.
    ''' </summary>
    Private my_t As Double 'Scalar y(T)
    Private mr_t As Double 'Scalar r(T)
    ''' <summary>
    ''' m_py_t holds the one-step price copied from the previous step, while mPy_t holds Y minus Co.
    ''' The names differ only by the underscore.
    ''' </summary>
    Private m_py_t As Double 'Scalar py(T)
    Private m_Y_t As Double 'Scalar Y(T)
    Private mY1_t As Double 'Scalar Y1(T)
    Private mPy_t As Double 'Scalar py(T)
    Private mCo1_t As Double 'Scalar Co1(T)
    Private mCo2_t As Double 'Scalar Co2(T)
    Private mCo4_t As Double 'Scalar Co4(T)
    Private mCo5_t As Double 'Scalar Co5(T)
    Private mCo6_t As Double 'Scalar Co6(T)
    Private mCo_t As Double 'Scalar Co(T)

    Friend Sub fNew(ByVal recreType As Integer, ByVal idRecreation As String)

        ' Only the id matching the type is set, and any other type leaves both ids Nothing. A type
        ' outside the Short range raises an overflow on this assignment.
        mRecreType = recreType
        Select Case recreType
            Case 0 'Activity
                midActivity = idRecreation
            Case 1 'Producer
                midProducer = idRecreation
        End Select

    End Sub

    ''' <summary>
    ''' Calculate the scalar r(T)
    ''' </summary>
    ''' <param name="r_t0">parameter introduced by the user t=0</param>
    ''' <param name="before_y_t">value of fleet/activity y(T-1) in previous time, (T-1), value. If T=0, before(y(T-1))=1</param>
    ''' <remarks></remarks>

    Friend Sub fCalculater_t(ByVal r_t0 As Double, ByVal before_y_t As Double)
        'Supose before_y(T-1) = 1

        'mr(T) = r(0)*[before_y(T-1)]

        mr_t = r_t0 * before_y_t

    End Sub

    ''' <summary>
    ''' One-step equibrium
    ''' </summary>
    ''' <param name="before_py_t">Scalar one-step before_py_t(T-1)= py(T-1) </param>
    ''' <remarks></remarks>

    Friend Sub fCalculate_py_t(ByVal before_py_t As Double)
        'mpy = befor_py(T-1) 

        'mpy(T) = before_py(T-1)
        m_py_t = before_py_t

    End Sub

    ''' <summary>
    ''' Main activity equilibrium
    ''' </summary>
    ''' <param name="r_t">scalar value r(T)</param>
    ''' <param name="py_t">scalar value py(T)</param>
    ''' <param name="beforex_t">scalar value beforex(T) used in the equation of y(T)</param>
    ''' <param name="beta">parameter introduced by the user betaRecreation of Main Activity for Producer</param>
    ''' <param name="gamma">parameter introduced by the user gammaRecreation of Main Activity for Producer</param>
    ''' <param name="k_t">scalar k(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalcultey_t(ByVal r_t As Double, ByVal py_t As Double, ByVal beforex_t As Double, ByVal beta As Double, ByVal gamma As Double, ByVal k_t As Double)

        'x = Power(beforex(T-1),gamma)
        Dim db_x_t As Double
        ' y(T) is the smaller root of y^2 - (a+b)y + k*b = 0, and Abs keeps the square root real
        ' when the discriminant is negative. Example: k 10, beta 0, r 2 and py 1 give a 10, b 2
        ' and y = 0.5*(12-8) = 2. A negative beforex with a fractional gamma gives NaN.
        db_x_t = beforex_t ^ gamma

        'a = k(T)[1+beta/x]
        Dim db_a_t As Double
        ' Guards the division by x. When x is 0 the beta term is dropped and a equals k.
        If db_x_t = 0 Then
            db_a_t = k_t
        Else
            db_a_t = k_t * (1 + beta / db_x_t)
        End If

        'b = r(T)/py(T)
        Dim db_b_t As Double
        ' A zero price makes b 0, and y then becomes 0.5*(a - |a|), which is 0 for any
        ' non-negative a.
        If py_t = 0 Then
            db_b_t = 0
        Else
            db_b_t = r_t / py_t
        End If

        'mY(T)=0.5*[a+b-Sqrt(Abs(Power(a+b,2)-4*k(T)*b))]

        my_t = 0.5 * (db_a_t + db_b_t - Math.Sqrt(Math.Abs(Math.Pow(db_a_t + db_b_t, 2) - 4 * k_t * db_b_t)))

    End Sub

    ''' <summary>
    ''' Catch1_t
    ''' </summary>
    ''' <param name="py_t">scalar value py(T)</param>
    ''' <param name="y_t">scalar value y(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateY1_t(ByVal py_t As Double, ByVal y_t As Double)

        'mY1(T)=py(t)*y(T)

        mY1_t = py_t * y_t

    End Sub

    ''' <summary>
    ''' Net price
    ''' </summary>
    ''' <param name="Y_t">scalar value Y(T)</param>
    ''' <param name="Co_t">scalar value Co(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalcultePy_t(ByVal Y_t As Double, ByVal Co_t As Double)

        'mPy(T)=Y(T)-Co(T)

        mPy_t = Y_t - Co_t

    End Sub


    ''' <summary>
    ''' Effort in the cells, matrix by matrix
    ''' </summary>
    ''' <param name="Y1_t">Scalar value Y1(T)</param>
    ''' <param name="Y2_t">Scalar value Y2(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateY_t(ByVal Y1_t As Double, ByVal Y2_t As Double)
        'mY(T) = Y1(T)+Y2(T)

        m_Y_t = Y1_t + Y2_t

    End Sub


    ''' <summary>
    ''' Cost1
    ''' </summary>
    ''' <param name="c1r">parameter c1r introduced by the user: cost of recreational fleet per unit of effort that has been allocated to one activity</param>
    ''' <param name="Y_t">scalar value Y(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateCo1_t(ByVal c1r As Double, ByVal Y_t As Double)

        'mCo1(T)=c1r*Y(T)

        mCo1_t = c1r * Y_t

    End Sub

    ''' <summary>
    ''' Cost 2 => Costs of implementation and enforcement in the cells where the fleet operates
    ''' </summary>
    ''' <param name="c2r">Parameter c2r introduced by the user</param>
    ''' <param name="NOD_t">scalar value NOD(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateCo2_t(ByVal c2r As Double, ByVal NOD_t As Double)

        'mCo2(T)=c2r*NOD(T)

        mCo2_t = c2r * NOD_t

    End Sub


    ''' <summary>
    ''' Cost 6 => Cost due to biodiversity lost
    ''' </summary>
    ''' <param name="c6">Parameter c6 introduced by the user</param>
    ''' <param name="k_t">scalar value k(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateCo6_t(ByVal c6 As Double, ByVal k_t As Double)

        'Co6 = c6*K

        mCo6_t = c6 * k_t

    End Sub

    ''' <summary>
    ''' Total Cost
    ''' </summary>
    ''' <param name="Co1_t">scalar value Co1(T)</param>
    ''' <param name="Co2_t">scalar value Co2(T)</param>
    ''' <param name="Co4_t">scalar value Co4(T)</param>
    ''' <param name="Co5_t">scalar value Co5(T)</param>
    ''' <param name="Co6_t">scalar value Co6(T)</param>
    ''' <remarks></remarks>

    Friend Sub fCalculateCo_t(ByVal Co1_t As Double, ByVal Co2_t As Double, ByVal Co4_t As Double, ByVal Co5_t As Double, ByVal Co6_t As Double)

        'Co(T) = Co1(T)+Co2(T)+Co4(T)+Co5(T)+Co6(T)
        mCo_t = Co1_t + Co2_t + Co4_t + Co5_t + Co6_t

    End Sub

#Region "Declaration of public properties"

    Friend ReadOnly Property fRecreationType() As Short
        Get
            fRecreationType = mRecreType
        End Get
    End Property

    Friend ReadOnly Property fIdActivity() As String
        Get
            fIdActivity = midActivity
        End Get
    End Property

    Friend ReadOnly Property fIdProducer() As String
        Get
            fIdProducer = midProducer
        End Get
    End Property

    ''' <summary>
    ''' Settable, so a starting value can be assigned without running the equilibrium.
    ''' </summary>
    Friend Property fy_t() As Double
        Get
            fy_t = my_t
        End Get
        Set(ByVal value As Double)
            my_t = value
        End Set
    End Property

    Friend Property fr_t() As Double
        Get
            fr_t = mr_t
        End Get
        Set(ByVal value As Double)
            mr_t = value
        End Set
    End Property

    Friend Property f_py_t() As Double
        Get
            f_py_t = m_py_t
        End Get
        Set(ByVal value As Double)
            m_py_t = value
        End Set
    End Property

    Friend ReadOnly Property f_Y_t() As Double
        Get
            f_Y_t = m_Y_t
        End Get
    End Property

    Friend ReadOnly Property fY1_t() As Double
        Get
            fY1_t = mY1_t
        End Get
    End Property

    Friend ReadOnly Property fPy_t() As Double
        Get
            fPy_t = mPy_t
        End Get
    End Property

    Friend ReadOnly Property fCo1_t() As Double
        Get
            fCo1_t = mCo1_t
        End Get
    End Property

    Friend ReadOnly Property fCo2_t() As Double
        Get
            fCo2_t = mCo2_t
        End Get
    End Property

    Friend ReadOnly Property fCo6_t() As Double
        Get
            fCo6_t = mCo6_t
        End Get
    End Property

    Friend ReadOnly Property fCo_t() As Double
        Get
            fCo_t = mCo_t
        End Get
    End Property


    ''' <summary>
    ''' Co4 and Co5 have no calculation here and hold only what callers assign.
    ''' </summary>
    Friend Property fCo4_t() As Double
        Get
            fCo4_t = mCo4_t
        End Get
        Set(ByVal value As Double)
            mCo4_t = value
        End Set
    End Property

    Friend Property fCo5_t() As Double
        Get
            fCo5_t = mCo5_t
        End Get
        Set(ByVal value As Double)
            mCo5_t = value
        End Set
    End Property

#End Region

    Friend Sub fClose()

    End Sub

End Class
