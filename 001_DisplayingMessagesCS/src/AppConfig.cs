/*
 * Resolves the message file path from the MessagesXmlFile app setting, swapping the APPPATH token
 * for the application folder.
 */
using System;
using System.Configuration;

public class AppConfig
{
	public static string MessagesXmlFile
	{
		get
		{
			string messagesFile = ConfigurationManager.AppSettings["MessagesXmlFile"];
			if (messagesFile.StartsWith("APPPATH"))
			{
				messagesFile = messagesFile.Replace("APPPATH",GetCurrentDirectory());
			}
			return messagesFile;
		}
	}

	private static string GetCurrentDirectory()
	{
		string returnString = AppDomain.CurrentDomain.BaseDirectory;
		if(returnString.IndexOf(@"\bin") > 0)
		{
			// Cuts at the last \bin, so C:\App\bin\Debug\ becomes C:\App.
			returnString = returnString.Substring(0,returnString.LastIndexOf(@"\bin"));
		}
		return returnString;
	}
}
