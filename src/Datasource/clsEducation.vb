' Holds one record of employee, school, position and organisation text values plus two integer
' values, each kept in a private field behind a read-write property that stores and returns it
' unchanged; the class itself computes, checks and links nothing, so what a caller sets is exactly
' what a later reader gets.
Namespace Datasource
Public Class clsEducation
    ''' <summary>
    ''' String fields start as Nothing, so any text value never assigned reads back as Nothing
    ''' rather than an empty string, and callers must allow for that.
    ''' </summary>
    Private m_department As String
    Private m_education As String
    ''' <summary>
    ''' Integer fields default to 0, so a record whose total was never set reads back as 0, which
    ''' cannot be told apart from an explicit 0.
    ''' </summary>
    Private m_total As Integer
    Private m_employee_name As String
    Private m_employee_personalid As String
    Private m_employeeeducation_level As String
    Private m_school_name As String
    Private m_major As String
    ''' <summary>
    ''' Like total, this reads 0 when never assigned; there is no separate marker for a missing
    ''' year.
    ''' </summary>
    Private m_employeeeducation_endyear As Integer
    Private m_employeeeducation_city As String
    Private m_division_name As String
    Private m_unit_name As String
    Private m_position_name As String

    Public Property department As String
        Get
            Return m_department
        End Get
        Set(value As String)
            m_department = value
        End Set
    End Property

    Public Property education As String
        Get
            Return m_education
        End Get
        Set(value As String)
            m_education = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Integer, including negative values; no range is enforced here.
    ''' </summary>
    Public Property total As Integer
        Get
            Return m_total
        End Get
        Set(value As Integer)
            m_total = value
        End Set
    End Property

    Public Property employee_name As String
        Get
            Return m_employee_name
        End Get
        Set(value As String)
            m_employee_name = value
        End Set
    End Property

    Public Property employee_personalid As String
        Get
            Return m_employee_personalid
        End Get
        Set(value As String)
            m_employee_personalid = value
        End Set
    End Property

    Public Property employeeeducation_level As String
        Get
            Return m_employeeeducation_level
        End Get
        Set(value As String)
            m_employeeeducation_level = value
        End Set
    End Property

    Public Property school_name As String
        Get
            Return m_school_name
        End Get
        Set(value As String)
            m_school_name = value
        End Set
    End Property

    Public Property major As String
        Get
            Return m_major
        End Get
        Set(value As String)
            m_major = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with no check on the year's range.
    ''' </summary>
    Public Property employeeeducation_endyear As Integer
        Get
            Return m_employeeeducation_endyear
        End Get
        Set(value As Integer)
            m_employeeeducation_endyear = value
        End Set
    End Property

    Public Property employeeeducation_city As String
        Get
            Return m_employeeeducation_city
        End Get
        Set(value As String)
            m_employeeeducation_city = value
        End Set
    End Property

    Public Property division_name As String
        Get
            Return m_division_name
        End Get
        Set(value As String)
            m_division_name = value
        End Set
    End Property

    Public Property unit_name As String
        Get
            Return m_unit_name
        End Get
        Set(value As String)
            m_unit_name = value
        End Set
    End Property

    ''' <summary>
    ''' As with every property in this class, the getter returns the last value set, with no
    ''' trimming or case change.
    ''' </summary>
    Public Property position_name As String
        Get
            Return m_position_name
        End Get
        Set(value As String)
            m_position_name = value
        End Set
    End Property
End Class
End Namespace
