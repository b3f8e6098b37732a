' Holds one row of a budget report: budget name, category name and type, and budgeted, actual and
' difference amounts, each stored exactly as set.
Option Explicit On

Public Class BudgetReportRecord
    Private _budgetName As String = ""
    Private _categoryName As String = ""
    Private _categoryType As String = ""
    ''' <summary>
    ''' All three amounts start at zero, so an unset record reads as a zero budget with a zero
    ''' difference.
    ''' </summary>
    Private _budgetedAmount As Decimal = 0
    Private _actualAmount As Decimal = 0
    Private _difference As Decimal = 0

    Public Property BudgetName() As String
        Get
            Return _budgetName
        End Get
        Set(ByVal value As String)
            _budgetName = value
        End Set
    End Property
    Public Property CategoryName() As String
        Get
            Return _categoryName
        End Get
        Set(ByVal value As String)
            _categoryName = value
        End Set
    End Property
    Public Property CategoryType() As String
        Get
            Return _categoryType
        End Get
        Set(ByVal value As String)
            _categoryType = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes _budgetedAmount under the property name BugetedAmount, which is the name callers
    ''' must use.
    ''' </summary>
    Public Property BugetedAmount() As Decimal
        Get
            Return _budgetedAmount
        End Get
        Set(ByVal value As Decimal)
            _budgetedAmount = value
        End Set
    End Property
    Public Property ActualAmount() As Decimal
        Get
            Return _actualAmount
        End Get
        Set(ByVal value As Decimal)
            _actualAmount = value
        End Set
    End Property
    ''' <summary>
    ''' Difference is not calculated from BugetedAmount and ActualAmount. Callers must set it
    ''' themselves, and it stays zero otherwise.
    ''' </summary>
    Public Property Difference() As Decimal
        Get
            Return _difference
        End Get
        Set(ByVal value As Decimal)
            _difference = value
        End Set
    End Property
 
End Class
