/*
 * Turns a time broadcast into a pipe-separated text message with identifier 74. FillMessage reads
 * Hour, Minute, Second, MilliSecond, Source and Market from a TimeBCastBase; GetMessage writes the
 * identifier, the time, a fixed 99 and Market. Both methods log and swallow exceptions, and
 * GetMessage returns null on failure.
 */
namespace DirectMessageController
{
	using System;
	public class TimeMessageBean : IMessageSender
	{
		private int MessageIdentifier = 74;

		private string Time;
		private int Source;
		private int Market;

		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				TimeBCastBase objTimebCastMsgBean = (TimeBCastBase)pobjMessage;

				// No zero padding: 9, 5, 3 and 7 give "9:5:3.7".
				Time = objTimebCastMsgBean.Hour + ":" + objTimebCastMsgBean.Minute + ":" +
					objTimebCastMsgBean.Second + "." + objTimebCastMsgBean.MilliSecond;

				Source = objTimebCastMsgBean.Source;
				Market = objTimebCastMsgBean.Market;
			}
			catch (Exception ex)
			{
				Global.WriteToLogFile("Error while FillTimeMessage : " + ex.Message);
			}
		}

		public string GetMessage()
		{
			try
			{
				System.Text.StringBuilder loStringBuilder = new System.Text.StringBuilder();
				loStringBuilder.Append(MessageIdentifier);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(Time);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// The third field is always the literal 99.
				loStringBuilder.Append("99");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(Market);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				return loStringBuilder.ToString();
			}
			catch (Exception ex)
			{
				Global.WriteToLogFile("Error while GetTimeBCastMessage : " + ex.Message);
			}
			return null;
		}
	}
}
