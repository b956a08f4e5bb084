/*
 * Looks up message text in an XML file named by Storage and falls back to DefaultMessage. Every
 * GetMessage overload ends in the four-argument one. That overload records its inputs in fields,
 * calls GetMessageFromStorage when Storage is not blank, and uses the default when nothing is
 * found. GetMessageFromStorage reads those fields to pick one match rule, loads the whole file on
 * each call, and returns the MessageText of the single matching Message element. The exception
 * overloads turn an exception's type name, or each SQL error number, into a message name.
 * int.MinValue marks an unset number or ID throughout.
 */
using System;
using System.Linq;
using System.Xml;
using System.Xml.Linq;

public class Message
{

	/// <summary>
	/// Match rule that GetMessageFromStorage picks from which of class name, message name, number
	/// and ID are set; None matches no element, so the result stays empty.
	/// </summary>
	protected enum MsgWhereClause
	{
		None,
		MsgNameClassNumber,
		ClassNameMessageName,
		MessageNameNumber,
		MessageNameOnly,
		MessageIDOnly
	}

	#region Defined Variables

	/// <summary>
	/// Rule chosen by the latest lookup; it is reset to None at the start of each lookup.
	/// </summary>
	private MsgWhereClause mintWhereClauses;

	/// <summary>
	/// Returned when storage is blank or no element matches; the SQL branch compares against this
	/// text to tell a miss from a hit.
	/// </summary>
	private string mstrDefaultMessage = "No Message Is Available. Please contact your system administrator for instructions.";
	public string DefaultMessage
	{
		get
		{
			return mstrDefaultMessage;
		}
		set
		{
			mstrDefaultMessage = value;
		}
	}

	private string mstrStorage = String.Empty;
	public string Storage
	{
		get
		{
			return mstrStorage;
		}
		set
		{
			mstrStorage = value;
		}
	}
	private Exception mLastException = null;
	public Exception LastException
	{
		get
		{
			return mLastException;
		}
		set
		{
			mLastException = value;
		}
	}
	private string mstrClassName = string.Empty;
	public string ClassName
	{
		get
		{
			return mstrClassName;
		}
		set
		{
			mstrClassName = value;
		}
	}
	private string mstrTheMessage = string.Empty;
	public string TheMessage
	{
		get
		{
			return mstrTheMessage;
		}
		set
		{
			mstrTheMessage = value;
		}
	}
	private string mstrMessageName = string.Empty;
	public string MessageName
	{
		get
		{
			return mstrMessageName;
		}
		set
		{
			mstrMessageName = value;
		}
	}
	/// <summary>
	/// int.MinValue means no ID was given; the overloads pass it when the ID is omitted.
	/// </summary>
	private int mintMessageID = int.MinValue;
	public int MessageID
	{
		get
		{
			return mintMessageID;
		}
		set
		{
			mintMessageID = value;
		}
	}
	/// <summary>
	/// int.MinValue means no number was given, which steers the lookup to rules that require an
	/// empty MessageNumber.
	/// </summary>
	private int mintMessageNumber = int.MinValue;
	public int MessageNumber
	{
		get
		{
			return mintMessageNumber;
		}
		set
		{
			mintMessageNumber = value;
		}
	}

	#endregion

	#region Constructors


	public Message()
	{	//empty constructor
	}

	public Message(string storage)
	{
		mstrStorage = storage;
	}

	#endregion

	#region Public Methods

    /// <summary>
    /// Clears TheMessage first so that text from an earlier lookup can't leak into this one; for
    /// example, GetMessage("Orders", "NotFound") runs the class-plus-name rule.
    /// </summary>
    public string GetMessage(string ClassName, string MessageName, int MessageNumber, int MessageID)
	{
		mstrClassName = ClassName.Trim();
		mstrMessageName = MessageName.Trim();
		mintMessageNumber = MessageNumber;
		mintMessageID = MessageID;
		mstrTheMessage = string.Empty;
		// Storage that is blank or only whitespace skips the file and yields the default.
		if (mstrStorage.Trim() != string.Empty)
		{
			mstrTheMessage = GetMessageFromStorage();
		}
		if (mstrTheMessage == string.Empty) mstrTheMessage = mstrDefaultMessage;
		return mstrTheMessage;
	}
    
    public string GetMessage(string ClassName, string MessageName, int MessageNumber)
    {
        return GetMessage(ClassName, MessageName, MessageNumber, int.MinValue);
    }
    
    public string GetMessage(string ClassName, string MessageName)
    {
        return GetMessage(ClassName, MessageName, int.MinValue, int.MinValue);
    }
    
    public string GetMessage(string MessageName)
    {
        return GetMessage(String.Empty, MessageName, int.MinValue, int.MinValue);
    }
    
    public string GetMessage(string MessageName, int MessageNumber)
    {
        return GetMessage(String.Empty, MessageName, MessageNumber, int.MinValue);
    }
    
	public string GetMessage(int MessageID)
	{
        return GetMessage(String.Empty, String.Empty, int.MinValue, MessageID);
	}

	public string GetMessage(Exception ex)
	{
		return GetMessage(ex, String.Empty);
	}

	/// <summary>
	/// The exception's full type name, for example System.IO.IOException, becomes the message name;
	/// the inner call trims ClassName.
	/// </summary>
	public string GetMessage(Exception ex, string ClassName)
	{
		mstrClassName = ClassName;
		mLastException = ex;
		switch (mLastException.GetType().ToString())
		{
			case "System.Data.SqlClient.SqlException":
				// Each SQL error number is tried in turn until one has a stored message; the inner
				// GetMessage gives the default text for one that has none.
				foreach (System.Data.SqlClient.SqlError err in ((System.Data.SqlClient.SqlException)mLastException).Errors)
				{
					mstrTheMessage = GetMessage(mstrClassName, "SqlException", err.Number, int.MinValue);
					if (mstrTheMessage != mstrDefaultMessage) break;
				}
				break;
			default:
				mstrTheMessage = GetMessage(mstrClassName, mLastException.GetType().ToString());
				break;
		}
		if (mstrTheMessage == string.Empty) mstrTheMessage = mstrDefaultMessage;
		return mstrTheMessage;
	}

	#endregion

	#region Private Methods

	protected virtual string GetMessageFromStorage()
	{
		XElement xMessages = null;
		XElement xMsg = null;

		// Reset so that a rule from the previous call does not carry over when no condition below
		// holds.
		mintWhereClauses = MsgWhereClause.None;

		// Checks run from most to least specific, and a message name outranks an ID; for example,
		// name Timeout with number 5 and no class gives MessageNameNumber.
		if (mstrClassName != string.Empty && mstrMessageName != string.Empty && mintMessageNumber != int.MinValue)
			mintWhereClauses = MsgWhereClause.MsgNameClassNumber;
		else if (mstrClassName != string.Empty && mstrMessageName != string.Empty)
			mintWhereClauses = MsgWhereClause.ClassNameMessageName;
		else if (mstrMessageName != string.Empty && mintMessageNumber != int.MinValue)
			mintWhereClauses = MsgWhereClause.MessageNameNumber;
		else if (mstrMessageName != string.Empty)
			mintWhereClauses = MsgWhereClause.MessageNameOnly;
		else if (mintMessageID != int.MinValue)
			mintWhereClauses = MsgWhereClause.MessageIDOnly;


		// Load the instance of the xml file that holds the messages
		XmlReaderSettings readerSettings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, XmlResolver = null };
		using (XmlReader reader = XmlReader.Create(mstrStorage, readerSettings))
		{
			xMessages = XElement.Load(reader);
		}

		switch (mintWhereClauses)
		{
			case MsgWhereClause.MsgNameClassNumber:
				// SingleOrDefault throws if two elements match, and a compared child element that
				// is missing throws when it is reached.
				xMsg = xMessages
						.Descendants("Message")
						.Where(msg => msg.Element("MessageName").Value == mstrMessageName
									&& msg.Element("MessageNumber").Value == mintMessageNumber.ToString()
									&& msg.Element("ClassName").Value == mstrClassName)
						.SingleOrDefault();
				break;

			case MsgWhereClause.ClassNameMessageName:
				// Requires an empty MessageNumber, so a numbered entry is not returned for a
				// class-and-name lookup.
				xMsg = xMessages
						.Descendants("Message")
						.Where(msg => msg.Element("MessageName").Value == mstrMessageName
									&& msg.Element("MessageNumber").Value == string.Empty
									&& msg.Element("ClassName").Value == mstrClassName)
						.SingleOrDefault();
				break;

			case MsgWhereClause.MessageIDOnly:
				// The ID is compared as text, so 007 in the file does not match 7.
				xMsg = xMessages
						.Descendants("Message")
						.Where(msg => msg.Element("MessageID").Value == mintMessageID.ToString())
						.SingleOrDefault();
				break;

			case MsgWhereClause.MessageNameNumber:
				// Requires an empty ClassName, so entries tied to a class are excluded.
				xMsg = xMessages
						.Descendants("Message")
						.Where(msg => msg.Element("MessageName").Value == mstrMessageName
									&& msg.Element("MessageNumber").Value == mintMessageNumber.ToString()
									&& msg.Element("ClassName").Value == "")
						.SingleOrDefault();
				break;

			case MsgWhereClause.MessageNameOnly:
				xMsg = xMessages
						.Descendants("Message")
						.Where(msg => msg.Element("MessageName").Value == mstrMessageName
									&& msg.Element("MessageNumber").Value == string.Empty
									&& msg.Element("ClassName").Value == "")
						.SingleOrDefault();
				break;
		}

		// When nothing matched, the message stays empty and GetMessage substitutes the default.
		if (xMsg != null)
			mstrTheMessage = xMsg.Element("MessageText").Value;
		return mstrTheMessage;
	}
	#endregion
}
