using Xunit;

public class MessageTests
{
	private static Message NewMessage()
	{
		return new Message(AppConfig.MessagesXmlFile);
	}

	[Fact]
	public void ClassNameNumberButton()
	{
		Assert.Equal("Message 1 of frmMain (class, name and number).", NewMessage().GetMessage("frmMain", "MainMessage", 1));
	}

	[Fact]
	public void NameNumberButton()
	{
		Assert.Equal("MainMessage number 2 (name and number).", NewMessage().GetMessage("MainMessage", 2));
	}

	[Fact]
	public void NameButton()
	{
		Assert.Equal("MainMessage (name only).", NewMessage().GetMessage("MainMessage"));
	}

	[Fact]
	public void MessageIDButton()
	{
		Assert.Equal("Message with ID 4.", NewMessage().GetMessage(4));
	}

	[Fact]
	public void ClassNameButton()
	{
		Assert.Equal("MainMessage of frmMain (class and name).", NewMessage().GetMessage("frmMain", "MainMessage"));
	}

	[Fact]
	public void NoMatchingEntryGivesDefaultMessage()
	{
		Message msg = NewMessage();
		Assert.Equal(msg.DefaultMessage, msg.GetMessage("frmMain", "NoSuchMessage"));
	}
}
