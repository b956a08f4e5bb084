Imports Xunit

Public Class MessageTests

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
    Assert.Equal(oMessage.DefaultMessage, oMessage.GetMessage("frmMain", "NoSuchMessage"))
  End Sub

End Class
