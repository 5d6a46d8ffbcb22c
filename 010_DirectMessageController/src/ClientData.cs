/*
 * Holds a list of client strings together with one data string.
 */
namespace DirectMessageController
{
	using System.Collections.Generic;

	public class ClientData
	{
		public List<string> objClientList;
		public string strData;
	}
}
