' Holds one recurrence pattern for a schedule as plain values: start and end dates, several times
' of day stored as TimeSpan, an integer recurrence type and interval, a day of month, seven
' weekday flags, a month of year and an instance number. The constructor fills every field at
' once. Each property setter then stores its value and raises PropertyChanged with the property's
' own name, so bound views or listeners can refresh. No member checks ranges or relations between
' values, so consistency is left to callers.
Imports System.ComponentModel

''' <summary>
''' Properties are read and written independently. Changing one value, such as RecurrenceType, never
''' resets or recomputes another.
''' </summary>
Public Class clsRecurrence
    Implements INotifyPropertyChanged

    Private mintScheduleID As Integer

    Private mdtStartDate As Date

    Private mdtEndDate As Date

    ''' <summary>
    ''' As with every TimeSpan field here, nothing limits it to a single day, so negative values or
    ''' values of 24 hours or more are stored unchanged.
    ''' </summary>
    Private mdtmRunTime As TimeSpan

    ''' <summary>
    ''' Kept as a bare Integer with no enum or validation, so any integer is accepted and its
    ''' meaning rests with the code that reads it.
    ''' </summary>
    Private mintRecurrenceType As Integer

    Private mintInterval As Integer

    Private mdtmStartingTime As TimeSpan

    Private mdtmEndingTime As TimeSpan

    ''' <summary>
    ''' Stored exactly as given, so a value such as 31 is kept even when paired with a shorter
    ''' month, and zero or negative values pass too.
    ''' </summary>
    Private mintDayOfMonth As Integer

    ''' <summary>
    ''' The seven weekday flags are independent, so any combination is possible, including all
    ''' false.
    ''' </summary>
    Private mblnSunday As Boolean

    Private mblnMonday As Boolean

    Private mblnTuesday As Boolean

    Private mblnWednesday As Boolean

    Private mblnThursday As Boolean

    Private mblnFriday As Boolean

    Private mblnSaturday As Boolean

    Private mintMonthOfYear As Integer

    Private mintInstance As Integer

    Private propertyChangedDelegate As PropertyChangedEventHandler

    ''' <summary>
    ''' Listeners match on the string passed in each setter, so renaming a property without changing
    ''' its string silently breaks that notification.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Takes 18 positional arguments, many of the same type (Integer, TimeSpan, Boolean), so
    ''' swapping two of them still compiles and stores wrong values. No event is raised here, since
    ''' no handler can be attached before construction finishes.
    ''' </summary>
    Public Sub New(intScheduleID As Integer, dtStartDate As Date, dtEndDate As Date, dtmRunTime As TimeSpan, intRecurrenceType As Integer, intInterval As Integer,
                   dtmStartingTime As TimeSpan, dtmEndingTime As TimeSpan, intDayOfMonth As Integer, blnSunday As Boolean, blnMonday As Boolean, blnTuesday As Boolean,
                   blnWednesday As Boolean, blnThursday As Boolean, blnFriday As Boolean, blnSaturday As Boolean, intMonthOfYear As Integer, intInstance As Integer)
        mintScheduleID = intScheduleID
        mdtStartDate = dtStartDate
        mdtEndDate = dtEndDate
        mdtmRunTime = dtmRunTime
        mintRecurrenceType = intRecurrenceType
        mintInterval = intInterval
        mdtmStartingTime = dtmStartingTime
        mdtmEndingTime = dtmEndingTime
        mintDayOfMonth = intDayOfMonth
        mblnSunday = blnSunday
        mblnMonday = blnMonday
        mblnTuesday = blnTuesday
        mblnWednesday = blnWednesday
        mblnThursday = blnThursday
        mblnFriday = blnFriday
        mblnSaturday = blnSaturday
        mintMonthOfYear = intMonthOfYear
        mintInstance = intInstance
    End Sub

    Public Property ScheduleID() As Integer
        Get
            Return mintScheduleID
        End Get
        Set(ByVal value As Integer)
            mintScheduleID = value
            ' The field is written before the event is raised, so handlers that read the property
            ' see the new value. The event fires on each assignment, even when the value is
            ' unchanged.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ScheduleID"))
        End Set
    End Property
    Public Property RecurrenceType() As Integer
        Get

            Return mintRecurrenceType
        End Get
        Set(ByVal value As Integer)
            mintRecurrenceType = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RecurrenceType"))
        End Set
    End Property

    ''' <summary>
    ''' Not compared with EndDate, so a start after the end is accepted.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return mdtStartDate
        End Get
        Set(ByVal value As Date)
            mdtStartDate = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("StartDate"))
        End Set
    End Property

    ''' <summary>
    ''' Like StartDate, the full Date is stored, including any time part, with no truncation.
    ''' </summary>
    Public Property EndDate() As Date
        Get
            Return mdtEndDate
        End Get
        Set(ByVal value As Date)
            mdtEndDate = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("EndDate"))
        End Set
    End Property

    Public Property RunTime() As TimeSpan
        Get
            Return mdtmRunTime
        End Get
        Set(ByVal value As TimeSpan)
            mdtmRunTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RunTime"))
        End Set
    End Property

    ''' <summary>
    ''' Zero and negative intervals are stored without complaint.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            Return mintInterval
        End Get
        Set(ByVal value As Integer)
            mintInterval = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Interval"))
        End Set
    End Property

    Public Property StartingTime() As TimeSpan
        Get
            Return mdtmStartingTime
        End Get
        Set(ByVal value As TimeSpan)
            mdtmStartingTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("StartingTime"))
        End Set
    End Property

    ''' <summary>
    ''' Not checked against StartingTime, so an ending time earlier than the starting time is kept
    ''' as is.
    ''' </summary>
    Public Property EndingTime() As TimeSpan
        Get
            Return mdtmEndingTime
        End Get
        Set(ByVal value As TimeSpan)
            mdtmEndingTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("EndingTime"))
        End Set
    End Property

    Public Property DayOfMonth() As Integer
        Get
            Return mintDayOfMonth
        End Get
        Set(ByVal value As Integer)
            mintDayOfMonth = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DayOfMonth"))
        End Set
    End Property

    ''' <summary>
    ''' No 1 to 12 range is enforced, so out-of-range months are stored as given.
    ''' </summary>
    Public Property MonthOfYear() As Integer
        Get
            Return mintMonthOfYear
        End Get
        Set(ByVal value As Integer)
            mintMonthOfYear = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MonthOfYear"))
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain Integer with no range check, like the other integer settings.
    ''' </summary>
    Public Property Instance() As Integer
        Get
            Return mintInstance
        End Get
        Set(ByVal value As Integer)
            mintInstance = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Instance"))
        End Set
    End Property

    ''' <summary>
    ''' Each weekday setter follows the same pattern as the ones above: store the flag, then raise
    ''' PropertyChanged with that day's name.
    ''' </summary>
    Public Property Sunday As Boolean
        Get
            Return mblnSunday
        End Get
        Set(value As Boolean)
            mblnSunday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Sunday"))
        End Set
    End Property

    Public Property Monday As Boolean
        Get
            Return mblnMonday
        End Get
        Set(value As Boolean)
            mblnMonday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Monday"))
        End Set
    End Property

    Public Property Tuesday As Boolean
        Get
            Return mblnTuesday
        End Get
        Set(value As Boolean)
            mblnTuesday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Tuesday"))
        End Set
    End Property

    Public Property Wednesday As Boolean
        Get
            Return mblnWednesday
        End Get
        Set(value As Boolean)
            mblnWednesday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Wednesday"))
        End Set
    End Property

    Public Property Thursday As Boolean
        Get
            Return mblnThursday
        End Get
        Set(value As Boolean)
            mblnThursday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Thursday"))
        End Set
    End Property

    Public Property Friday As Boolean
        Get
            Return mblnFriday
        End Get
        Set(value As Boolean)
            mblnFriday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Friday"))
        End Set
    End Property

    Public Property Saturday As Boolean
        Get
            Return mblnSaturday
        End Get
        Set(value As Boolean)
            mblnSaturday = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Saturday"))
        End Set
    End Property
End Class
