' Holds one time-card record in private fields exposed through tc-prefixed properties, and offers
' one query for records that are not yet synced. Callers build an instance with a connection
' string, either alone or together with the clock-in details, and then read or assign the
' properties; no method here saves them. Each constructor copies the connection string into
' connString, a DataAccess instance and conn. GetNonSyncedTCs uses only connString to run the
' usp_SelectNonSyncedTCs stored procedure and returns its DataSet. Every date and time is kept as
' a plain string, with no parsing or checks.
Imports MySql.Data.MySqlClient
Imports DataLayer

Public Class ClsTC

    Private cmd As New MySqlCommand

    Private connString As String
    ''' <summary>
    ''' Both constructors set only its ConnectionString; nothing in this class opens it or runs a
    ''' command on it.
    ''' </summary>
    Private conn As New MySqlConnection

    ''' <summary>
    ''' Built from the constructor's connection string, but GetNonSyncedTCs makes its own DataAccess
    ''' from connString rather than reusing this one.
    ''' </summary>
    Private daccess As DataAccess
    Private da As New MySqlDataAdapter


    Private ds As New DataSet
    ''' <summary>
    ''' Backs tcID; neither constructor assigns it, so it stays 0 until a caller sets it.
    ''' </summary>
    Private aid As Integer

    Private fullname As String
    Private username As String
    ''' <summary>
    ''' Dates and times are raw strings stored exactly as the caller passes them, so comparing them
    ''' or working out hours needs parsing outside this class.
    ''' </summary>
    Private actualDateIn As String
    Private dateIn As String
    Private actualDateOut As String
    Private dateOut As String
    ''' <summary>
    ''' Decimal rather than Double, so a rate such as 12.35 is held exactly and multiplying it by
    ''' hours gives no binary rounding drift.
    ''' </summary>
    Private hourlyPay As Decimal
    Private flag As Boolean
    Private signOff As Boolean
    Private stationIn As String
    Private stationOut As String
    Private lunchIn As String
    Private lunchInActual As String
    Private lunchOut As String
    ''' <summary>
    ''' This field, spelled as it stands, is what tcLunchOutActual reads and writes; renaming it
    ''' means updating that property as well.
    ''' </summary>
    Private lunchOutAcutal As String
    Private lunch As Boolean
    Private depart As String
    ''' <summary>
    ''' There are three fixed break slots, each with an out and an in value plus an Actual pair
    ''' further down; a fourth break would need its own fields and properties.
    ''' </summary>
    Private b1In As String
    Private b1Out As String
    Private b2In As String
    Private b2Out As String
    Private b3In As String
    Private b3Out As String

    Private b1InActual As String
    Private b1OutActual As String
    Private b2InActual As String
    Private b2OutActual As String
    Private b3InActual As String
    Private b3OutActual As String
    Private signOffDate As String
    ''' <summary>
    ''' Backs tcApprovalNo; no constructor sets it, so it is 0 on every new instance.
    ''' </summary>
    Private approvalNo As Integer

    Private dinnerIn As String
    Private dinnerOut As String
    Private dinnerInActual As String
    Private dinnerOutActual As String

    ''' <summary>
    ''' flagNote, lasteditedby and reviewed are set only through their properties, never by a
    ''' constructor.
    ''' </summary>
    Private flagNote As String
    Private lasteditedby As String
    Private reviewed As Boolean

    Public Property tcID() As Integer
        Get
            Return aid
        End Get

        Set(ByVal val As Integer)
            aid = val
        End Set
    End Property
    Public Property tcFullname() As String
        Get
            Return fullname
        End Get

        Set(ByVal val As String)
            fullname = val
        End Set
    End Property

    Public Property tcUsername() As String
        Get
            Return username
        End Get

        Set(ByVal val As String)
            username = val
        End Set
    End Property
    Public Property tcActualDateIn() As String
        Get
            Return actualDateIn
        End Get

        Set(ByVal val As String)
            actualDateIn = val
        End Set
    End Property

    Public Property tcDateIn() As String
        Get
            Return dateIn
        End Get

        Set(ByVal val As String)
            dateIn = val
        End Set
    End Property

    Public Property tcActualDateOut() As String
        Get
            Return actualDateOut
        End Get

        Set(ByVal val As String)
            actualDateOut = val
        End Set
    End Property
    Public Property tcDateOut() As String
        Get
            Return dateOut
        End Get

        Set(ByVal val As String)
            dateOut = val
        End Set
    End Property
    Public Property tcHourlyPay() As Decimal
        Get
            Return hourlyPay
        End Get

        Set(ByVal val As Decimal)
            hourlyPay = val
        End Set
    End Property
    Public Property tcFlag() As Boolean
        Get
            Return flag
        End Get

        Set(ByVal val As Boolean)
            flag = val
        End Set
    End Property
    Public Property tcSignOff() As Boolean
        Get
            Return signOff
        End Get

        Set(ByVal val As Boolean)
            signOff = val
        End Set
    End Property
    Public Property tcStationIn() As String
        Get
            Return stationIn
        End Get

        Set(ByVal val As String)
            stationIn = val
        End Set
    End Property
    Public Property tcStationOut() As String
        Get
            Return stationOut
        End Get

        Set(ByVal val As String)
            stationOut = val
        End Set
    End Property
    Public Property tcLunchIn() As String
        Get
            Return lunchIn
        End Get

        Set(ByVal val As String)
            lunchIn = val
        End Set
    End Property

    Public Property tcLunchInActual() As String
        Get
            Return lunchInActual
        End Get

        Set(ByVal val As String)
            lunchInActual = val
        End Set
    End Property
    Public Property tcLunchOut() As String
        Get
            Return lunchOut
        End Get

        Set(ByVal val As String)
            lunchOut = val
        End Set
    End Property
    Public Property tcDepart() As String
        Get
            Return depart
        End Get

        Set(ByVal Val As String)
            depart = Val
        End Set
    End Property
    ''' <summary>
    ''' Backed by lunchOutAcutal, unlike the other Actual properties, whose fields match their
    ''' names.
    ''' </summary>
    Public Property tcLunchOutActual() As String
        Get
            Return lunchOutAcutal
        End Get

        Set(ByVal val As String)
            lunchOutAcutal = val
        End Set
    End Property
    Public Property tcLunch() As Boolean
        Get
            Return lunch
        End Get

        Set(ByVal val As Boolean)
            lunch = val
        End Set
    End Property
    Public Property tcBreak1Out() As String
        Get
            Return b1Out
        End Get

        Set(ByVal val As String)
            b1Out = val
        End Set
    End Property
    Public Property tcBreak1In() As String
        Get
            Return b1In
        End Get

        Set(ByVal val As String)
            b1In = val
        End Set
    End Property
    Public Property tcBreak2Out() As String
        Get
            Return b2Out
        End Get

        Set(ByVal val As String)
            b2Out = val
        End Set
    End Property
    Public Property tcBreak2In() As String
        Get
            Return b2In
        End Get

        Set(ByVal val As String)
            b2In = val
        End Set
    End Property
    Public Property tcBreak3Out() As String
        Get
            Return b3Out
        End Get

        Set(ByVal val As String)
            b3Out = val
        End Set
    End Property
    Public Property tcBreak3In() As String
        Get
            Return b3In
        End Get

        Set(ByVal val As String)
            b3In = val
        End Set
    End Property

    Public Property tcBreak1OutActual() As String
        Get
            Return b1OutActual
        End Get

        Set(ByVal val As String)
            b1OutActual = val
        End Set
    End Property
    Public Property tcBreak1InActual() As String
        Get
            Return b1InActual
        End Get

        Set(ByVal val As String)
            b1InActual = val
        End Set
    End Property
    Public Property tcBreak2OutActual() As String
        Get
            Return b2OutActual
        End Get

        Set(ByVal val As String)
            b2OutActual = val
        End Set
    End Property
    Public Property tcBreak2InActual() As String
        Get
            Return b2InActual
        End Get

        Set(ByVal val As String)
            b2InActual = val
        End Set
    End Property
    Public Property tcBreak3OutActual() As String
        Get
            Return b3OutActual
        End Get

        Set(ByVal val As String)
            b3OutActual = val
        End Set
    End Property
    Public Property tcBreak3InActual() As String
        Get
            Return b3InActual
        End Get

        Set(ByVal val As String)
            b3InActual = val
        End Set
    End Property
    Public Property tcSignOffDate() As String
        Get
            Return signOffDate
        End Get

        Set(ByVal val As String)
            signOffDate = val
        End Set
    End Property

    Public Property tcApprovalNo() As Integer
        Get
            Return approvalNo
        End Get

        Set(ByVal val As Integer)
            approvalNo = val
        End Set
    End Property
    Public Property tcDinnerIn() As String
        Get
            Return dinnerIn
        End Get

        Set(ByVal val As String)
            dinnerIn = val
        End Set
    End Property
    Public Property tcDinnerOut() As String
        Get
            Return dinnerOut
        End Get

        Set(ByVal val As String)
            dinnerOut = val
        End Set
    End Property
    Public Property tcDinnerInActual() As String
        Get
            Return dinnerInActual
        End Get

        Set(ByVal val As String)
            dinnerInActual = val
        End Set
    End Property
    Public Property tcDinnerOutActual() As String
        Get
            Return dinnerOutActual
        End Get

        Set(ByVal val As String)
            dinnerOutActual = val
        End Set
    End Property
    Public Property tcFlagNote() As String
        Get
            Return flagNote
        End Get

        Set(ByVal val As String)
            flagNote = val
        End Set
    End Property
    Public Property tcLastEditedBy() As String
        Get
            Return lasteditedby
        End Get

        Set(ByVal val As String)
            lasteditedby = val
        End Set
    End Property
    Public Property tcReviewed() As Boolean
        Get
            Return reviewed
        End Get

        Set(ByVal val As Boolean)
            reviewed = val
        End Set
    End Property
    ''' <summary>
    ''' Sets only the connection objects; every record field keeps its default, which is Nothing for
    ''' strings, False for Booleans and 0 for tcID, tcHourlyPay and tcApprovalNo.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        connString = myConnString
        daccess = New DataAccess(myConnString)
        conn.ConnectionString = myConnString
    End Sub
    ''' <summary>
    ''' Fills the fields known at clock-in; out times, breaks, dinner, sign-off date, approval
    ''' number, flag note, editor and reviewed keep their defaults until a caller sets them.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal fullname As String, ByVal username As String, ByVal actualDateIn As String, _
    ByVal dateIn As String, ByVal hourlyPay As Decimal, ByVal flag As Boolean, ByVal signOff As Boolean, ByVal staIn As String, _
    ByVal staOut As String, ByVal lunch As Boolean, ByVal depart As String)

        ' The same string goes to connString, a new DataAccess and conn, as in the shorter
        ' constructor, so both overloads leave the connection side identical.
        connString = myConnString
        daccess = New DataAccess(myConnString)
        conn.ConnectionString = myConnString
        ' Inside this constructor the parameters fullname, username, actualDateIn, dateIn,
        ' hourlyPay, flag, signOff, lunch and depart hide the private fields of the same names, so
        ' the values have to go through the tc properties; a bare fullname = fullname would only
        ' reassign the parameter to itself.
        tcFullname = fullname
        tcUsername = username
        tcActualDateIn = actualDateIn
        tcDateIn = dateIn
        tcHourlyPay = hourlyPay
        tcFlag = flag
        tcSignOff = signOff
        ' The parameters staIn and staOut land in stationIn and stationOut through tcStationIn and
        ' tcStationOut.
        tcStationIn = staIn
        tcStationOut = staOut
        tcLunch = lunch
        tcDepart = depart
    End Sub

    ''' <summary>
    ''' Asks DataAccess to run usp_SelectNonSyncedTCs as a stored procedure with Nothing for its
    ''' parameters and returns the DataSet it gets back. It neither reads nor fills this instance's
    ''' properties, so an instance built with only a connection string is enough to call it.
    ''' </summary>
    Public Function GetNonSyncedTCs() As DataSet

        Try
            ' A fresh DataAccess is built on every call from connString, the string given to the
            ' constructor.
            Dim myDA As New DataAccess(connString)

            Return myDA.GetDataSet("usp_SelectNonSyncedTCs", CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            ' Rethrows the caught exception object, so callers get the type and message raised
            ' inside DataAccess; Throw ex starts the stack trace again at this line.
            Throw ex
        End Try
    End Function

End Class
