' Pairs a row type and a column type with a collection of interaction values. All three are fixed
' by fNew and read back through the properties.
Option Strict Off
Option Explicit On
Public Class cInterMatrix

    Private mcolumnType As Integer
    Private mrowType As Integer
    Private mcolValuesInter As Collection

    Friend Sub fNew(ByVal columnType As Integer, ByVal rowType As Integer, ByRef colValuesInter As Collection)

        mcolumnType = columnType
        mrowType = rowType
        ' Stores the caller's collection itself, so changes made to it later also appear through
        ' fcolValuesInter.
        mcolValuesInter = colValuesInter

    End Sub

#Region "Declaration of public properties"

    Friend ReadOnly Property fcolumnType() As Integer
        Get
            fcolumnType = mcolumnType
        End Get
    End Property

    Friend ReadOnly Property frowType() As Integer
        Get
            frowType = mrowType
        End Get
    End Property
    Friend ReadOnly Property fcolValuesInter() As Collection
        Get
            fcolValuesInter = mcolValuesInter
        End Get
    End Property

#End Region

    Friend Sub fClose()

    End Sub

End Class
