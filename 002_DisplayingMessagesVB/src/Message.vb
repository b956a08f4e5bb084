Imports System.Xml
Imports System.Data.SqlClient

''' <summary>
''' Every lookup writes its inputs and result into the member fields. Afterward the properties
''' reflect the most recent call.
''' </summary>
Public Class Message

#Region " Enums "

''' <summary>
''' These are the lookup modes chosen from which criteria are set. Each mode requires the criteria
''' it does not use to be absent from the record.
''' </summary>
Protected Enum MsgWhereClause
    None = 0
    MsgNameClassNumber = 1
    ClassNameMessageName = 2
    MessageNameNumber = 3
    MessageNameOnly = 4
    MessageIDOnly = 5
End Enum

#End Region

#Region " Member Variable Definitions "

    Private mintWhereClauses As MsgWhereClause = MsgWhereClause.None
    Private mstrDefaultMessage As String = "No Message Is Available. Please contact your system administrator for instructions."
    Private mLastException As Exception = Nothing

    Private mstrStorage As String = String.Empty
    ''' <summary>
    ''' Integer.MinValue means "not given" for the ID and number, so a record can never be looked up
    ''' by that exact value.
    ''' </summary>
    Private mintMessageID As Integer = Integer.MinValue
    Private mstrClassName As String = String.Empty
    Private mstrMessage As String = String.Empty
    Private mstrMessageName As String = String.Empty
    Private mintMessageNumber As Integer = Integer.MinValue

#End Region

#Region " Public Member Properties "

    Public Property DefaultMessage() As String
        Get
            Return mstrDefaultMessage
        End Get
        Set(ByVal value As String)
            mstrDefaultMessage = value
        End Set
    End Property

    Public Property LastException() As Exception
        Get
            Return mLastException
        End Get
        Set(ByVal value As Exception)
            mLastException = value
        End Set
    End Property

    Public Property Storage() As String
        Get
            Return mstrStorage
        End Get
        Set(ByVal value As String)
            mstrStorage = value
        End Set
    End Property

    Public Property MessageID() As Integer
        Get
            Return mintMessageID
        End Get
        Set(ByVal value As Integer)
            mintMessageID = value
        End Set
    End Property

    Public Property ClassName() As String
        Get
            Return mstrClassName
        End Get
        Set(ByVal value As String)
            mstrClassName = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return mstrMessage
        End Get
        Set(ByVal value As String)
            mstrMessage = value
        End Set
    End Property

    Public Property MessageName() As String
        Get
            Return mstrMessageName
        End Get
        Set(ByVal value As String)
            mstrMessageName = value
        End Set
    End Property

    Public Property MessageNumber() As Integer
        Get
            Return mintMessageNumber
        End Get
        Set(ByVal value As Integer)
            mintMessageNumber = value
        End Set
    End Property

#End Region

#Region " Object Creation Method(s) "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' This value is passed to XElement.Load. An empty or blank value skips the storage lookup
    ''' entirely.
    ''' </summary>
    Public Sub New(ByVal storage As String)
        mstrStorage = storage
    End Sub

#End Region

#Region " Public Get Message Method Overloads "

    ''' <summary>
    ''' Retrieves the MessageText value according to the table that stores your standardized
    ''' messages contingent upon the unique combination of the classname, messagename, and
    ''' messagenumber. If the MessageText value is not found then a default message will be returned.
    ''' </summary>
    ''' <returns>The standardized message or a default message.</returns>
    ''' <remarks>CAUTION. The parameters are case-sensitive.</remarks>
    Protected Function GetMessage(ByVal ClassName As String, ByVal MessageName As String, ByVal MessageNumber As Integer, ByVal MessageID As Integer) As String

        ' Trim throws NullReferenceException on Nothing, so callers must pass String.Empty rather
        ' than Nothing.
        mstrClassName = ClassName.Trim
        mstrMessageName = MessageName.Trim
        mintMessageNumber = MessageNumber
        mintMessageID = MessageID

        ' If a storage location is given, then retrieve the message from the XML storage.
        mstrMessage = String.Empty
        If mstrStorage.Trim <> String.Empty Then mstrMessage = GetMessageFromStorage()

        ' if retrieving from storage returned no result then set an unadvertised message.
        If mstrMessage = String.Empty Then mstrMessage = mstrDefaultMessage

        Return mstrMessage
    End Function

    ' Overload - response is based on the classname, messagename and messagenumber.
    Public Function GetMessage(ByVal ClassName As String, ByVal MessageName As String, ByVal MessageNumber As Integer) As String
        Return GetMessage(ClassName, MessageName, MessageNumber, Integer.MinValue)
    End Function

    ' Overload - response is based on both the classname and messagename.
    Public Function GetMessage(ByVal ClassName As String, ByVal MessageName As String) As String
        Return GetMessage(ClassName, MessageName, Integer.MinValue, Integer.MinValue)
    End Function

    ' Overload - response is only based on the messagename and no other criteria.
    Public Function GetMessage(ByVal MessageName As String) As String
        Return GetMessage(String.Empty, MessageName, Integer.MinValue, Integer.MinValue)
    End Function

    ' Overload - response is based on the messagename and messagenumber.
    Public Function GetMessage(ByVal MessageName As String, ByVal MessageNumber As Integer) As String
        Return GetMessage(String.Empty, MessageName, MessageNumber, Integer.MinValue)
    End Function

    ' Overload - response is only based on the messageid and no other criteria.
    ''' <summary>
    ''' Retrieves the MessageText value according to the table that stores your standardized
    ''' messages contingent only upon the unique identifier of the messages id. If the message
    ''' text is unavailable then a default message will be returned.
    ''' </summary>
    ''' <returns>The standardized message or a default message.</returns>
    ''' <remarks>OVERLOAD for GetMessage. Response is only based upon the MessageID.</remarks>
    Public Function GetMessage(ByVal MessageID As Integer) As String
        ' The ID-only lookup is reached only because the name and number are passed as unset.
        Return GetMessage(String.Empty, String.Empty, Integer.MinValue, MessageID)
    End Function

#End Region

#Region " Public Get Message Method Overloads (Exception specific) "

    ''' <summary>
    ''' Return a standardized message from the exception message.
    ''' </summary>
    ''' <param name="ex">The exception caught.</param>
    ''' <returns>A string containing the standardized message from the exception caught.</returns>
    ''' <remarks>OVERLOAD</remarks>
    Public Function GetMessage(ByVal ex As Exception) As String
        Return GetMessage(ex, String.Empty)
    End Function

    ''' <summary>
    ''' Return a standardized message from the exception message.
    ''' </summary>
    ''' <param name="ex">The exception caught.</param>
    ''' <param name="ClassName">The namespace.class.method name. Also optional and depends on your caller list.</param>
    ''' <returns>A string containing the standardized message from the exception caught.</returns>
    ''' <remarks>OVERLOAD</remarks>
    Public Function GetMessage(ByVal ex As Exception, ByVal ClassName As String) As String
        mstrClassName = ClassName
        mLastException = ex

        ' check if the exception was caused by the database connectivity and if so then
        ' use the error number to look up the standard message we defined in the storage.
        Dim myError As SqlClient.SqlError
        ' If ex is Nothing, this line throws NullReferenceException.
        Dim myExType As String = mLastException.GetType.ToString

        ' This is an exact runtime type-name comparison, so only SqlException takes the per-error
        ' number lookup.
        If myExType = "System.Data.SqlClient.SqlException" Then

            ' look through the errors for one that has a matching message in the storage.
            For Each myError In CType(mLastException, SqlClient.SqlException).Errors

                ' initially assume a sqlexception that requires the message number lookup.
                mstrMessage = GetMessage(mstrClassName, "SqlException", myError.Number, Integer.MinValue)
                If mstrMessage <> mstrDefaultMessage Then Exit For

            Next
        Else

            ' initially assume the application raised a customized exception.
            mstrMessage = GetMessage(mstrClassName, mLastException.GetType.ToString)
        End If

        ' if retrieving from storage returned no result then set an unadvertised message.
        If mstrMessage = String.Empty Then mstrMessage = mstrDefaultMessage

        Return mstrMessage
    End Function

#End Region

#Region " Protected Common Method(s) "

    ''' <summary>
    ''' Retrieve the standardized message from the XML storage according to the variations in where clause.
    ''' </summary>
    ''' <returns>A string that contains the standardized message stored in the storage.</returns>
    Protected Overridable Function GetMessageFromStorage() As String

#Region " Locals "

        Dim elmServer As XElement = Nothing
        Dim elmResult As XElement = Nothing

#End Region

#Region " Build the where clauses based on the attributes set "

        ' This field persists between calls, so it is reset here. If nothing is set it stays None,
        ' no query runs, and the result is empty.
        mintWhereClauses = MsgWhereClause.None

        ' The order of these checks is the precedence. The fullest combination wins, a class name
        ' without a message name is ignored, and MessageID is used only when no message name is
        ' given.
        If mstrClassName <> String.Empty And _
            mstrMessageName <> String.Empty And _
            mintMessageNumber <> Integer.MinValue Then

            mintWhereClauses = MsgWhereClause.MsgNameClassNumber

        ElseIf mstrClassName <> String.Empty And _
            mstrMessageName <> String.Empty Then

            mintWhereClauses = MsgWhereClause.ClassNameMessageName

        ElseIf mstrMessageName <> String.Empty And _
            mintMessageNumber <> Integer.MinValue Then

            mintWhereClauses = MsgWhereClause.MessageNameNumber

        ElseIf mstrMessageName <> String.Empty Then

            mintWhereClauses = MsgWhereClause.MessageNameOnly

        ElseIf mintMessageID <> Integer.MinValue Then

            mintWhereClauses = MsgWhereClause.MessageIDOnly

        End If

#End Region

        ' search the XML storage for the message that matches exactly the
        ' combination of criteria that was given.
        elmServer = XElement.Load(mstrStorage)

        ' Method using Linq to XML, query the storage for the matching message.
        Select Case mintWhereClauses

            Case MsgWhereClause.MsgNameClassNumber
                ' SingleOrDefault throws InvalidOperationException when two records match, so each
                ' criteria combination must be unique in the XML. The other queries below follow
                ' the same rule.
                elmResult = (From msg In elmServer...<Message> _
                            Where msg.<MessageName>.Value = mstrMessageName _
                                And msg.<MessageNumber>.Value = mintMessageNumber.ToString _
                                And msg.<ClassName>.Value = mstrClassName _
                            Select msg).SingleOrDefault

            Case MsgWhereClause.ClassNameMessageName
                ' In VB a Nothing string equals "", so a missing <MessageNumber> element matches
                ' the same as an empty one. A record that has a number is never found by name and
                ' class alone.
                elmResult = (From msg In elmServer...<Message> _
                            Where msg.<MessageName>.Value = mstrMessageName _
                                And msg.<MessageNumber>.Value = "" _
                                And msg.<ClassName>.Value = mstrClassName _
                            Select msg).SingleOrDefault

            Case MsgWhereClause.MessageIDOnly
                elmResult = (From msg In elmServer...<Message> _
                            Where msg.<MessageID>.Value = mintMessageID.ToString _
                            Select msg).SingleOrDefault

            Case MsgWhereClause.MessageNameNumber
                elmResult = (From msg In elmServer...<Message> _
                            Where msg.<MessageName>.Value = mstrMessageName _
                                And msg.<MessageNumber>.Value = mintMessageNumber.ToString _
                                And msg.<ClassName>.Value = "" _
                            Select msg).SingleOrDefault

            Case MsgWhereClause.MessageNameOnly
                elmResult = (From msg In elmServer...<Message> _
                            Where msg.<MessageName>.Value = mstrMessageName _
                                And msg.<MessageNumber>.Value = "" _
                                And msg.<ClassName>.Value = "" _
                            Select msg).SingleOrDefault
        End Select

        If elmResult IsNot Nothing Then
            ' If the record has no inner <Message> element, Value is Nothing. That compares equal
            ' to String.Empty, so the caller substitutes the default message.
            mstrMessage = elmResult.<Message>.Value
        Else
            mstrMessage = String.Empty
        End If

        ' return the resulting message found in the storage.
        Return mstrMessage
    End Function

#End Region

End Class
