/*
 * Turns one index broadcast record into a pipe-separated text message with identifier 69.
 * FillMessage must run first: it copies the record's fields and computes the change from the
 * previous close held in SensexBCastBase.prevcloseHash. GetMessage then writes the fields in a
 * fixed order, dividing price values by 100. Both methods log and swallow exceptions, and
 * GetMessage returns null on failure.
 */
namespace DirectMessageController
{
	using System;
	using System.Text;


	public class ConciseIndicesMessageBean : IMessageSender
	{
		private int MessageIdentifier = 69;

		private string IndexId;
		private long IndexValue;
		private long IndexChangeValue;
		private string Time;
		private long IndexCode;
		public Int16 IndicativeCloseFlag;
		public Int64 IndicativeCloseValue;

		public long INDEXCODE
		{
			get { return IndexCode; }
			set { IndexCode = value; }
		}
		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				// The cast throws if pobjMessage is not a SensexBCastBase.SubStructure; the catch
				// logs it before any field is changed, so the previous values stay.
				SensexBCastBase.SubStructure loMsgBean = (SensexBCastBase.SubStructure)pobjMessage;
				IndexId = loMsgBean.IndexId;
				IndexValue = loMsgBean.IndexValue;
				Time = loMsgBean.Time;
				INDEXCODE = loMsgBean.IndexCode;
				// With no previous close for this IndexId, IndexChangeValue is sent as 0.
				IndexChangeValue = 0;
				if (SensexBCastBase.prevcloseHash.Contains(IndexId))

				{
					// Example: IndexValue 1234567 with a stored close of 1230000 gives 4567, which
					// GetMessage writes as 45.67.
					IndexChangeValue = (loMsgBean.IndexValue - (int)SensexBCastBase.prevcloseHash[IndexId]);

				}
				IndicativeCloseFlag = loMsgBean.ReservedField5;
				// The indicative close value is taken from the record's IndexClose.
				IndicativeCloseValue = loMsgBean.IndexClose;
			}
			catch (Exception ex)
			{
				Global.WriteToLogFile("Error in  FillMessage ConciseIndicesMessageBean : " + ex.Message.ToString());
			}
		}

		public String GetMessage()
		{
			try
			{
				System.Text.StringBuilder loStringBuilder = new StringBuilder();
				loStringBuilder.Append(MessageIdentifier);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(INDEXCODE);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(((decimal)IndexValue / 100));
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(((decimal)IndexChangeValue / 100));
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(Time);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(IndicativeCloseFlag);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(((decimal)IndicativeCloseValue / 100));
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// Every field, the last included, is followed by the separator, as in
				// 69|code|12345.67|45.67|time|flag|close|.
				return loStringBuilder.ToString();
			}

			catch (Exception ex)
			{
				Global.WriteToLogFile("Error in  GetMessage ConciseIndicesMessageBean : " + ex.Message.ToString());
			}
			return null;
		}
	}
}
