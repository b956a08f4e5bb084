Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' xUnit tests that check `Message.GetMessage` returns catalogue text for lookups by class, name,
''' number, message ID and exception. Most tests build a fresh `Message` from
''' `AppConfig.MessagesXmlFile` through `NewMessage`, so no lookup state is shared between tests.
''' The exception tests need a reachable SQL Server: `DeleteOrder10253` provokes a real exception,
''' which is then passed to `GetMessage` with and without a class name.
''' </summary>
Public Class MessageTests

  ''' <summary>
  ''' Each call returns a new instance, so no test sees another's object.
  ''' </summary>
  Private Shared Function NewMessage() As Message
    Return New Message(AppConfig.MessagesXmlFile)
  End Function

  <Fact>
  Public Sub ClassNameNumberButton()
    Assert.Equal("VB: message 1 of frmMain (class, name and number).", NewMessage().GetMessage("frmMain", "MainMessage", 1))
  End Sub

  <Fact>
  Public Sub NameNumberButton()
    Assert.Equal("VB: MainMessage number 2 (name and number).", NewMessage().GetMessage("MainMessage", 2))
  End Sub

  <Fact>
  Public Sub NameButton()
    Assert.Equal("VB: MainMessage (name only).", NewMessage().GetMessage("MainMessage"))
  End Sub

  <Fact>
  Public Sub MessageIDButton()
    Assert.Equal("VB: message with ID 4.", NewMessage().GetMessage(4))
  End Sub

  <Fact>
  Public Sub ClassNameButton()
    Assert.Equal("VB: MainMessage of frmMain (class and name).", NewMessage().GetMessage("frmMain", "MainMessage"))
  End Sub

  <Fact>
  Public Sub ArgumentNotNullButton()
    Assert.Equal("VB: a required argument was not given.", NewMessage().GetMessage(New ArgumentNullException("TestParameter")))
  End Sub

  <Fact>
  Public Sub NoMatchingEntryGivesDefaultMessage()
    Dim oMessage As Message = NewMessage()
    ' Comparing against the instance's own `DefaultMessage` keeps this test independent of the
    ' fallback text.
    Assert.Equal(oMessage.DefaultMessage, oMessage.GetMessage("frmMain", "NoSuchMessage"))
  End Sub

  ' What both exception buttons do, with the SQL Server stand-in running.
  Private Shared Function DeleteOrder10253(ByVal connectString As String) As Exception
    ' The exception is returned rather than thrown so callers can feed it to `GetMessage`; the
    ' result is `Nothing` if the delete succeeds.
    Try
      Dim cmd As New SqlCommand("DELETE FROM Orders WHERE OrderID = 10253")
      cmd.Connection = New SqlConnection(connectString)
      cmd.Connection.Open()
      cmd.ExecuteNonQuery()
    Catch ex As Exception
      Return ex
    End Try
    Return Nothing
  End Function

  <Fact>
  Public Sub ExceptionButtonsShowReferentialIntegrityMessages()
    ' The delete fails against Northwind because order details still refer to order 10253.
    Dim ex As Exception = DeleteOrder10253("Server=Localhost;Database=Northwind;uid=sa;pwd=<password>")
    Assert.Equal("VB: The order cannot be deleted: other records refer to it.", NewMessage().GetMessage(ex))
    ' Passing `frmMain` picks the class-specific entry over the general one.
    Assert.Equal("VB: frmMain: the order cannot be deleted while it has order details.", NewMessage().GetMessage(ex, "frmMain"))
    ' SQL Server follows error 547 with 3621; a catalogue with only 3621 must still be used.
    Dim laterOnly As String = Path.GetTempFileName()
    ' The one entry has an empty `ClassName` and matches number 3621 only.
    File.WriteAllText(laterOnly, "<Messages><Message><ClassName/><MessageName>SqlException</MessageName><MessageNumber>3621</MessageNumber><Message>Terminated.</Message></Message></Messages>")
    Assert.Equal("Terminated.", New Message(laterOnly).GetMessage(ex))
    File.Delete(laterOnly)
  End Sub

  <Fact>
  Public Sub ExceptionButtonsShowLoginFailureMessagesForAnotherDatabase()
    ' Pointing at Southwind makes opening the connection fail, so a login error reaches
    ' `GetMessage`.
    Dim ex As Exception = DeleteOrder10253("Server=Localhost;Database=Southwind;uid=sa;pwd=<password>")
    Assert.Equal("VB: The Northwind database cannot be opened.", NewMessage().GetMessage(ex))
    Assert.Equal("VB: frmMain: the database in the connect string cannot be opened.", NewMessage().GetMessage(ex, "frmMain"))
  End Sub

End Class
