/*
 * xUnit tests that read the XML message catalogue named by AppConfig and check the text each
 * GetMessage overload returns: by class, name and number, by name and number, by name, by ID, and
 * by class and name. When no entry matches, the result is the instance's DefaultMessage. The
 * exception tests raise a real SqlException with a failing delete, then check which message the
 * exception selects, with and without a form name. Each test builds its own Message, so no state
 * is shared between tests.
 */
using System;
using System.IO;
using System.Data.SqlClient;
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
		// "NoSuchMessage" has no entry, so the expected value is taken from the same instance
		// rather than written out.
		Assert.Equal(msg.DefaultMessage, msg.GetMessage("frmMain", "NoSuchMessage"));
	}

	// What both exception buttons do, with the SQL Server stand-in running.
	private static Exception DeleteOrder10253(string connectString)
	{
		try
		{
			SqlCommand oCmd = new SqlCommand("DELETE FROM Orders WHERE OrderID = 10253");
			oCmd.Connection = new SqlConnection(connectString);
			oCmd.Connection.Open();
			oCmd.ExecuteNonQuery();
		}
		catch (Exception err)
		{
			// The exception is returned rather than rethrown so tests can pass it to GetMessage;
			// null means the delete raised nothing.
			return err;
		}
		return null;
	}

	[Fact]
	public void ExceptionButtonsShowReferentialIntegrityMessages()
	{
		Exception err = DeleteOrder10253("Server=Localhost;Database=Northwind;uid=sa;pwd=<password>");
		Assert.Equal("The order cannot be deleted: other records refer to it.", NewMessage().GetMessage(err));
		Assert.Equal("frmMain: the order cannot be deleted while it has order details.", NewMessage().GetMessage(err, "frmMain"));
		// SQL Server follows error 547 with 3621; a catalogue with only 3621 must still be used.
		string laterOnly = Path.GetTempFileName();
		File.WriteAllText(laterOnly, "<Messages><Message><ClassName/><MessageName>SqlException</MessageName><MessageNumber>3621</MessageNumber><MessageText>Terminated.</MessageText></Message></Messages>");
		Assert.Equal("Terminated.", new Message(laterOnly).GetMessage(err));
		File.Delete(laterOnly);
	}

	[Fact]
	public void ExceptionButtonsShowLoginFailureMessagesForAnotherDatabase()
	{
		// The login to Southwind is refused, so the exception comes from Open and the DELETE never
		// runs.
		Exception err = DeleteOrder10253("Server=Localhost;Database=Southwind;uid=sa;pwd=<password>");
		Assert.Equal("The Northwind database cannot be opened.", NewMessage().GetMessage(err));
		// Passing frmMain selects that form's entry over the general one shown just above.
		Assert.Equal("frmMain: the database in the connect string cannot be opened.", NewMessage().GetMessage(err, "frmMain"));
	}
}
